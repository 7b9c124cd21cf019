' Collects download, sound, window-position and file-type settings on a dialog and saves them as
' plain ASCII text to settings.dat under the local application data WinBITS folder. The file has
' one setting per line in a fixed order, so position is what identifies each value. UpdateOptions
' builds and writes the text, and it runs on every close of the form, so clicking Button1 saves
' once and then again during closing. The shared GlobalForm property hands out one instance and
' makes a new one once the old one is disposed. The text-change and click handlers keep the
' duration and retry-count boxes numeric, check folder write access, and limit endings to
' dot-prefixed strings.
Option Strict Off
Option Explicit On 
Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Public UserIsAdmin As Boolean
    ''' <summary>
    ''' The four position fields go into the file as one comma-separated line in the order top,
    ''' left, height, width, for example "10,20,300,400", which differs from the order they are
    ''' declared in.
    ''' </summary>
    Public POSTop As Integer
    Public POSLeft As Integer
    Public POSWidth As Integer
    Public POSHeigth As Integer

    Private Shared m_GlobalForm As frmOptions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The getter creates a new form whenever the field is Nothing or the form has been disposed,
    ''' as a closed form is. Assigning Nothing therefore makes the next read build a fresh instance.
    ''' </summary>
    Public Shared Property GlobalForm() As frmOptions
        Get
            If m_GlobalForm Is Nothing OrElse m_GlobalForm.IsDisposed Then
                m_GlobalForm = New frmOptions()
            End If
            Return m_GlobalForm
        End Get
        Set(ByVal Value As frmOptions)
            m_GlobalForm = Value
        End Set
    End Property

    ''' <summary>
    ''' The file holds a header line, then nine 0/1 checkbox flags, the padded duration, the
    ''' download path, the sound path, the position line, the all-file-types flag, the joined
    ''' endings, the retry flag and the retry count. Whatever reads this file must use the same line
    ''' order.
    ''' </summary>
    Public Sub UpdateOptions()
        'Open a file stream and write the properties to their specific lines

        Dim optlist As String
        Dim endings As String
        Dim i As Integer
        Dim SettingsFile As System.IO.FileStream
        Dim dur As String

        If chkBoxAutoComplete.Checked Then
            optlist = "1"
        Else
            optlist = "0"
        End If

        If chkenabletray.Checked Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        If ChkPlaySound.Checked Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        If (chkCheckClipb.Checked = True) Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        If (chkMinimize.Checked = True) Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        If (chkClose.Checked = True) Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        If (chkStartMinimized.Checked = True) Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        If (chkAddNewTop.Checked = True) Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        If (chkKeepTime.Checked = True) Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        ' duration fix

        dur = txtDuration.Text
        ' Left-pads the duration to five characters, so "300" becomes "XX300" and an empty box
        ' becomes "XXXXX". Text already five characters or longer is left unchanged.
        Do While (Len(dur) < 5)
            dur = "X" & dur
        Loop
        optlist = optlist & vbNewLine & dur

        optlist = optlist & vbNewLine & txtPath.Text
        optlist = optlist & vbNewLine & txtSoundPath.Text

        optlist = optlist & vbNewLine & Me.POSTop & "," & Me.POSLeft & "," & Me.POSHeigth & "," & Me.POSWidth

        ' The folder must exist before the FileStream below opens settings.dat inside it.
        If Not System.IO.Directory.Exists(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\WinBITS") Then
            System.IO.Directory.CreateDirectory(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\WinBITS")
        End If

        If chkAllFileTypes.Checked Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        ' i still has its default of 0 here, so this takes the first item. The loop then joins the
        ' rest with ";", so ".zip" and ".exe" give ".zip;.exe".
        If lstEndings.Items.Count > 0 Then
            endings = lstEndings.Items.Item(i)
        Else
            GoTo nofiles
        End If

        If lstEndings.Items.Count > 1 Then
            For i = 1 To lstEndings.Items.Count - 1
                endings = endings & ";" & lstEndings.Items.Item(i)
            Next
        End If

nofiles:

        ' With no endings listed, endings is Nothing and an empty line is written, which keeps the
        ' following lines at their positions.
        optlist = optlist & vbNewLine & endings

        If chkRetry.Checked Then
            optlist = optlist & vbNewLine & "1"
        Else
            optlist = optlist & vbNewLine & "0"
        End If

        optlist = optlist & vbNewLine & txtTimes.Text

        ' FileMode.Create replaces any existing file, so every save rewrites all settings.
        SettingsFile = New System.IO.FileStream(System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\WinBITS\settings.dat", IO.FileMode.Create)
        ' The count passed to Write is the character length. With ASCII encoding this matches the
        ' byte count, because each character becomes one byte.
        SettingsFile.Write(System.Text.Encoding.ASCII.GetBytes("WinBITS Configuration File. Do not touch! " & vbNewLine & optlist), 0, Len("WinBITS Configuration File. Do not touch! " & vbNewLine & optlist))
        SettingsFile.Flush()
        SettingsFile.Close()

        Exit Sub

    End Sub

    ''' <summary>
    ''' A non-numeric value, including an empty box, is reset to 3000, and more than five characters
    ''' is reset to 99999. Setting Text raises this event again, and that second pass finds a valid
    ''' value.
    ''' </summary>
    Private Sub txtDuration_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDuration.TextChanged

        If IsNumeric(txtDuration.Text) = False Then

            MsgBox("Please enter ciphers only")
            txtDuration.Text = "3000"


        End If

        If Len(txtDuration.Text) > 5 Then

            MsgBox("Please enter a value between 1 and 99999")
            txtDuration.Text = "99999"

        End If


    End Sub

    ''' <summary>
    ''' Me.Close raises Closing, which calls UpdateOptions a second time.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        UpdateOptions()

        Me.Close()


    End Sub

    ''' <summary>
    ''' Every way of closing the form saves the current values. There is no path that discards
    ''' changes.
    ''' </summary>
    Private Sub frmOptions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        UpdateOptions()

    End Sub

    ''' <summary>
    ''' Writes and deletes a probe file to test that the chosen folder is writable before accepting
    ''' it. Only error number 5 shows a message, and any other error ends the handler silently. An
    ''' empty selected path also ends the handler.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim tempobj As System.IO.FileStream

        On Error GoTo wrongsel


        FolderBrowserDialog1.ShowDialog()

        If Len(FolderBrowserDialog1.SelectedPath) = 0 Then Exit Sub

        tempobj = New System.IO.FileStream(FolderBrowserDialog1.SelectedPath & "\WinBITStest.dat", IO.FileMode.Create)
        tempobj.Close()
        Kill(FolderBrowserDialog1.SelectedPath & "\WinBITStest.dat")

        GoTo skerr

wrongsel:

        If Err.Number = 5 Then
            MsgBox("no permission to write to this directory")
        End If

        Exit Sub

skerr:
        ' Makes sure the stored path ends in a backslash, so "C:\Data" becomes "C:\Data\" while
        ' "C:\" is kept as is.
        If Mid(FolderBrowserDialog1.SelectedPath, Len(FolderBrowserDialog1.SelectedPath), 1) = "\" Then

            txtPath.Text = FolderBrowserDialog1.SelectedPath
        Else

            txtPath.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If
    End Sub


    Private Sub cmdBrowseSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseSound.Click

        OpenFileDialog1.Title = "Select Your Sound"
        OpenFileDialog1.Filter = "WAV files (*.wav)|*.wav"

        ' The sound path is replaced only when the dialog returns OK.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtSoundPath.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub chkTestSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTestSound.Click

        ' Plays whatever is typed in the sound box, whether or not it was chosen by browsing.
        playSound(txtSoundPath.Text)
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        MsgBox("If you turn 'auto-complete jobs' on, completed jobs won't appear any longer in the job list." & vbNewLine & "If you want to use the 'complete and open' feature, you shouldn't enable auto completing")
    End Sub

    Private Sub cmdAddnewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddnewFile.Click
        Dim newEntry As String


        ' A cancelled InputBox returns an empty string, which fails the dot check and shows the
        ' message. Duplicate endings are not checked, so ".zip" can be added twice.
        newEntry = InputBox("Enter file ending (prefixed with .)")

        If Mid(newEntry, 1, 1) = "." Then
            lstEndings.Items.Add(newEntry)
        Else
            MsgBox("Please prefix your ending with .")
            Exit Sub
        End If
    End Sub

    Private Sub cmdRemoveSelectedFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveSelectedFile.Click


        ' SelectedIndex is -1 when nothing is selected. RemoveAt then raises an error, which
        ' Resume Next skips.
        On Error Resume Next
        lstEndings.Items.RemoveAt(lstEndings.SelectedIndex)


    End Sub

    Private Sub lstEndings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstEndings.KeyDown

        On Error Resume Next
        If e.KeyCode = Keys.Delete Then
            lstEndings.Items.RemoveAt(lstEndings.SelectedIndex)

        End If
    End Sub

    Private Sub lstEndings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstEndings.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' This only disables editing. The list entries are still written by UpdateOptions after the
    ''' all-file-types flag.
    ''' </summary>
    Private Sub chkAllFileTypes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllFileTypes.CheckedChanged
        If chkAllFileTypes.Checked Then
            cmdAddnewFile.Enabled = False
            cmdRemoveSelectedFile.Enabled = False
            lstEndings.Enabled = False
        Else
            cmdAddnewFile.Enabled = True
            cmdRemoveSelectedFile.Enabled = True
            lstEndings.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets a non-numeric retry count to 5. Unlike the duration box, there is no length limit.
    ''' </summary>
    Private Sub txtTimes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTimes.TextChanged
        If IsNumeric(txtTimes.Text) = False Then

            MsgBox("Please enter ciphers only")
            txtTimes.Text = "5"

        End If
    End Sub
End Class
