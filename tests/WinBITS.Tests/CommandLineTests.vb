Imports WinBITS.BITS

Public Class CommandLineTests
    Inherits ProgramTest

    ''' <summary>
    ''' Runs the program as a user would, in a process of its own, and waits for it to end.
    ''' </summary>
    Private Function RunProgram(ByVal arguments As String) As Integer
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WinBITS.exe") & """ " & arguments)
        start.UseShellExecute = False
        start.RedirectStandardError = True
        Using program As Process = Process.Start(start)
            Dim errors As String = program.StandardError.ReadToEnd()
            Assert.True(program.WaitForExit(60000))
            Assert.True(program.ExitCode = 0, errors)
            Return program.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub AddMakesOneJobPerCommandAndOnlyAddStartsIt()
        Dim one As String = SourceFile("one.zip", "first"), two As String = SourceFile("two.txt", "second")
        Assert.Equal(0, RunProgram("add started " & Work & " " & one & " " & two))
        Assert.Equal(0, RunProgram("add-nostart waiting " & Work & " http://127.0.0.1:9/three.iso?x=1"))

        Dim jobs As JobCollection = Service.GetListofJobs()
        Assert.Equal(2, jobs.Count)
        Assert.Equal("started", jobs(0).DisplayName)
        ' Queued for the window, or being fetched by it: the command's own end never fails the job.
        Assert.DoesNotContain(jobs(0).State, {JobState.Suspended, JobState.Error})
        Assert.Equal({one, two}, jobs(0).Files.Select(Function(f) f.RemoteName))
        Assert.Equal({Work & "\source-one.zip", Work & "\source-two.txt"}, jobs(0).Files.Select(Function(f) f.LocalName))
        Assert.Equal("waiting", jobs(1).DisplayName)
        Assert.Equal(JobState.Suspended, jobs(1).State)
        Assert.Equal(Work & "\three.isox=1", jobs(1).Files(0).LocalName)
    End Sub

    <Fact>
    Public Sub AddListQueuesTheHttpLinesOfTheFileWithCleanedLocalNames()
        Dim list As String = Path.Combine(Work, "list.txt")
        File.WriteAllText(list, "http://host/a%20b.zip?x=1,2" & vbCrLf & "https://host/secure.zip" & vbCrLf & "ftp://host/c.zip" & vbCrLf & vbCrLf & "http://host/d.zip" & vbLf & "http://host/e.zip")

        ' Open for reading elsewhere, as a read-only file is: reading it still works.
        Using reader As New FileStream(list, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim command As New cmdclass({"WinBITS.exe", "addlist-nostart", "list", Work, list})
        End Using

        Dim listed As Job = Service.GetListofJobs()(0)
        Assert.Equal(JobState.Suspended, listed.State)
        Assert.Equal({"http://host/a%20b.zip?x=1,2", "http://host/d.zip" & vbLf & "http://host/e.zip"}, listed.Files.Select(Function(f) f.RemoteName))
        Assert.Equal({Work & "\a b.zipx=12", Work & "\e.zip"}, listed.Files.Select(Function(f) f.LocalName))
    End Sub

End Class
