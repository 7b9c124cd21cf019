Imports System.Reflection
Imports WinBITS.BITS

' The windows share the job store, the options form and the clipboard, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test against a job store and a settings.dat of its own, in a temporary
''' LocalApplicationData, starting with no jobs and no settings file.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Shared ReadOnly Home As String = Path.Combine(Path.GetTempPath(), "winbits-tests-" & Process.GetCurrentProcess().Id)
    Protected ReadOnly Work As String = Path.Combine(Home, "work-" & Guid.NewGuid().ToString("N"))
    Protected Shared ReadOnly Service As Manager

    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Home)
        Service = New Manager()
    End Sub

    Protected Sub New()
        For Each leftover As Job In Service.GetListofJobs(JobType.AllUsers)
            leftover.Cancel()
        Next
        File.Delete(Path.Combine(Home, "WinBITS", "settings.dat"))
        frmOptions.GlobalForm.Dispose()
        Directory.CreateDirectory(Work)
    End Sub

    Private ReadOnly Windows As New List(Of Form1)

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Forms left to finalizers at the end of the run would call into a closed X connection.
        For Each window As Form1 In Windows
            window.taskbarNotifier1.Dispose()
            window.NotifyIcon1.Dispose()
            CType(GetPrivate(window, "frmInfo"), Form).Dispose()
            window.Dispose()
        Next
        frmOptions.GlobalForm.Dispose()
    End Sub

    ''' <summary>
    ''' A file in the test's folder with the given text, as a file:// URL.
    ''' </summary>
    Protected Function SourceFile(ByVal name As String, ByVal text As String) As String
        Dim source As String = Path.Combine(Work, "source-" & name)
        File.WriteAllText(source, text)
        Return New Uri(source).AbsoluteUri
    End Function

    ''' <summary>
    ''' Pumps the window messages (timers, posted events) until the condition holds.
    ''' </summary>
    Protected Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim limit As Date = Date.UtcNow.AddSeconds(seconds)
        Do Until condition()
            If Date.UtcNow > limit Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    Protected Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Protected Shared Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Protected Shared Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    ''' <summary>
    ''' The main window as the program starts it: made, shown and loaded.
    ''' </summary>
    Protected Function StartWindow() As Form1
        Dim window As New Form1()
        Windows.Add(window)
        window.Show()
        Application.DoEvents()
        Return window
    End Function

End Class
