' Collects downloads for a new BITS job and then creates that job. DLList and PWList are kept
' index-aligned: every add appends one row to each, and every removal deletes the same index from
' both. A DLList row holds the remote URL, the local target path and a "yes"/"no" credential flag.
' The matching PWList row holds the username and password, or "-" for both. cmdAddJob_Click walks
' these rows to build the job, and callers read NewJob once the dialog returns OK.
Imports System.IO

Partial Public Class frmAddNew

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Filled by cmdAddJob_Click just before the dialog returns OK, so it should only be read after
    ''' an OK result.
    ''' </summary>
    Public NewJob As BITS.Job
    ''' <summary>
    ''' Set by the drop handler and consumed by DragDropTimer_Tick; an empty string means there is
    ''' no pending drop.
    ''' </summary>
    Dim DropURL As String

    ''' <summary>
    ''' Creates the job in cmdAddJob_Click.
    ''' </summary>
    Private BITS As New BITS.Manager()

    Private Sub cmdAddJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddJob.Click

        'Add New Job to Queue

        If Len(txtName.Text) = 0 Then
            MsgBox("You did not select a Job Name", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If DLList.Items.Count = 0 Then
            MsgBox("You did not select any files", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim i As Integer
        Dim NewURL As String


        ' Both validations have passed at this point, so a job is only created when it has a name
        ' and at least one file.
        NewJob = BITS.CreateJob(txtName.Text)

        ' Combo indexes 0 to 3 map to Foreground, High, Normal and Low. Any other index leaves the
        ' job's priority unchanged. Load preselects index 2, which is Normal.
        Select Case ComboPrio.SelectedIndex
            Case 0
                NewJob.Priority = WinBITS.BITS.JobPriority.Foreground
            Case 1
                NewJob.Priority = WinBITS.BITS.JobPriority.High
            Case 2
                NewJob.Priority = WinBITS.BITS.JobPriority.Normal
            Case 3
                NewJob.Priority = WinBITS.BITS.JobPriority.Low
        End Select


        For i = 0 To DLList.Items.Count - 1

            ' PWList row i belongs to DLList row i, because every add and remove keeps the two
            ' lists aligned.
            If DLList.Items(i).SubItems(2).Text = "yes" Then 'passwort vorhanden
                If Mid(DLList.Items(i).Text, 1, 7) = "http://" Then
                    NewURL = "http://" & Uri.EscapeDataString(PWList.Items(i).Text) & ":" & Uri.EscapeDataString(PWList.Items(i).SubItems(1).Text) & "@" & Mid(DLList.Items(i).Text, 8)
                    NewJob.AddFile(DLList.Items(i).SubItems(1).Text, NewURL)
                End If

                If Mid(DLList.Items(i).Text, 1, 8) = "https://" Then
                    NewURL = "https://" & Uri.EscapeDataString(PWList.Items(i).Text) & ":" & Uri.EscapeDataString(PWList.Items(i).SubItems(1).Text) & "@" & Mid(DLList.Items(i).Text, 9)
                    NewJob.AddFile(DLList.Items(i).SubItems(1).Text, NewURL)
                End If
            Else 'normal download
                NewJob.AddFile(DLList.Items(i).SubItems(1).Text, DLList.Items(i).Text)
            End If
        Next

        ' With the box unchecked, the job is created and filled but not resumed.
        If CheckBox1.Checked Then
            NewJob.ResumeJob()
        End If

        ' Setting DialogResult closes this modal form and reports OK to the caller.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub DLList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DLList.MouseUp
        'Context Menu
        If DLList.SelectedItems.Count > 0 Then
            If e.Button = MouseButtons.Right Then
                ' The menu only opens while a row is selected, so its item handlers can read
                ' SelectedItems(0).
                ContextMenu1.Show(CType(sender, ListView), New System.Drawing.Point(e.X, e.Y))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected row, together with its credentials row at the same index.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim Index As Integer
        Index = DLList.SelectedItems(0).Index
        DLList.Items(Index).Remove()
        PWList.Items(Index).Remove()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If DLList.SelectedItems.Count > 0 Then
            Dim Index As Integer
            Index = DLList.SelectedItems(0).Index
            DLList.Items(Index).Remove()
            PWList.Items(Index).Remove()
        End If
    End Sub

    Private Sub cmdAddURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddURL.Click
        'Add URL
        Dim frmAddURL As frmAddURL = New frmAddURL
        ' Passes the current mode to the URL form; in select mode that form supplies the full save
        ' path.
        If RadioSelect.Checked Then
            frmAddURL.Set_Select(True)
        Else
            frmAddURL.Set_Select(False)
        End If
        If Me.TopMost = True Then
            frmAddURL.TopMost = True
        End If
        ' In select mode the local path comes from the URL form's save dialog. In path mode it is
        ' built from txtPath plus the cleaned URL's last segment. The credentials checkbox decides
        ' whether the row stores the username and password and the "yes" flag, or "-" and "no".
        If frmAddURL.ShowDialog() = DialogResult.OK Then
            If RadioSelect.Checked Then
                If frmAddURL.CheckBox1.Checked Then
                    PWList.Items.Add(frmAddURL.txtUsername.Text)
                    PWList.Items(PWList.Items.Count - 1).SubItems.Add(frmAddURL.txtPassword.Text)
                    DLList.Items.Add(frmAddURL.txtURL.Text)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add(frmAddURL.SaveFileDialog1.FileName)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add("yes")
                Else
                    PWList.Items.Add("-")
                    PWList.Items(PWList.Items.Count - 1).SubItems.Add("-")
                    DLList.Items.Add(frmAddURL.txtURL.Text)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add(frmAddURL.SaveFileDialog1.FileName)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add("no")
                End If
            Else
                If frmAddURL.CheckBox1.Checked Then
                    PWList.Items.Add(frmAddURL.txtUsername.Text)
                    PWList.Items(PWList.Items.Count - 1).SubItems.Add(frmAddURL.txtPassword.Text)
                    DLList.Items.Add(frmAddURL.txtURL.Text)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add(txtPath.Text & LastPath(CheckURL(frmAddURL.txtURL.Text)))
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add("yes")
                Else
                    PWList.Items.Add("-")
                    PWList.Items(PWList.Items.Count - 1).SubItems.Add("-")
                    DLList.Items.Add(frmAddURL.txtURL.Text)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add(txtPath.Text & LastPath(CheckURL(frmAddURL.txtURL.Text)))
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add("no")
                End If
            End If
        End If
        frmAddURL.Dispose()
    End Sub

    ''' <summary>
    ''' Path mode enables the folder box, the browse button and URL-file loading. Select mode
    ''' disables all three.
    ''' </summary>
    Private Sub RadioSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSelect.CheckedChanged
        'enable browse button
        If RadioSelect.Checked = False Then
            txtPath.Enabled = True
            cmdBrowse.Enabled = True
            cmdLoadFile.Enabled = True
        Else
            cmdLoadFile.Enabled = False
            txtPath.Enabled = False
            cmdBrowse.Enabled = False
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        'Get new Directory
        Dim fs As FileStream

        ' Any failure, including the test write, jumps to CantWrite. Only error 5 is reported to
        ' the user; every other error exits silently with txtPath unchanged.
        On Error GoTo CantWrite
        FolderBrowserDialog1.ShowDialog()
        If FolderBrowserDialog1.SelectedPath = "" Then
            Exit Sub
        End If
        'testfile
        fs = New FileStream(FolderBrowserDialog1.SelectedPath & "\" & "WinBITStest.dat", FileMode.Create)
        fs.Close()
        Kill(FolderBrowserDialog1.SelectedPath & "\" & "WinBITStest.dat")
        GoTo exitBrowse
CantWrite:
        If Err.Number = 5 Then
            MsgBox("no permission to write to this directory")
        End If
        Exit Sub
exitBrowse:
        ' Guarantees a trailing backslash, so later concatenations with a file name form a valid
        ' path.
        If Mid(FolderBrowserDialog1.SelectedPath, Len(FolderBrowserDialog1.SelectedPath), 1) = "\" Then
            txtPath.Text = FolderBrowserDialog1.SelectedPath
        Else
            txtPath.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If


        Dim i As Integer

        ' Moves every existing row to the new folder while keeping its file name. For example,
        ' D:\old\a.zip becomes C:\dl\a.zip when txtPath is C:\dl\.
        If DLList.Items.Count > 0 Then
            For i = 0 To DLList.Items.Count - 1
                DLList.Items(i).SubItems(1).Text = txtPath.Text & LastPath(DLList.Items(i).SubItems(1).Text)
            Next
        End If

    End Sub

    Private Sub frmAddNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Takes the always-on-top choice and the default folder from the options form.
        If frmOptions.GlobalForm.chkAddNewTop.Checked = True Then
            Me.TopMost = True
        End If
        txtPath.Text = frmOptions.GlobalForm.txtPath.Text
        ComboPrio.SelectedIndex = 2
    End Sub

    Private Sub DLList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DLList.DragDrop
        ' Only records the dropped text here; the timer tick does the list work, including any
        ' save dialog.
        DropURL = CStr(e.Data.GetData(DataFormats.Text, True))
    End Sub

    Private Sub DLList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DLList.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.Text, True) Then
                ' Text is the only accepted data format; anything else shows the no-drop effect.
                e.Effect = DragDropEffects.Link
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DragDropTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DragDropTimer.Tick
        If DropURL = "" Then
            Exit Sub
        End If
        ' The pending value is copied and cleared first, so each drop is handled by a single tick.
        Dim NewDrop As String = DropURL
        DropURL = ""

        'get Filename and Path
        If RadioPath.Checked = True Then
            'Path
            PWList.Items.Add("-")
            PWList.Items(PWList.Items.Count - 1).SubItems.Add("-")
            DLList.Items.Add(NewDrop)
            ' Path mode adds the row with no save dialog, using the folder in txtPath plus the
            ' URL's last segment.
            DLList.Items(DLList.Items.Count - 1).SubItems.Add(txtPath.Text & LastPath(CheckURL(NewDrop)))
            DLList.Items(DLList.Items.Count - 1).SubItems.Add("no")
        Else
            'Select
            SaveFileDialog1.FileName = LastPath(NewDrop)
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                If SaveFileDialog1.FileName.Length > 0 Then
                    PWList.Items.Add("-")
                    PWList.Items(PWList.Items.Count - 1).SubItems.Add("-")
                    DLList.Items.Add(NewDrop)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add(SaveFileDialog1.FileName)
                    DLList.Items(DLList.Items.Count - 1).SubItems.Add("no")
                End If
            End If
        End If
        DropURL = ""
    End Sub

    ''' <summary>
    ''' Reached from the context menu, which only opens while a row is selected.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        'change local path
        SaveFileDialog1.FileName = DLList.SelectedItems(0).SubItems(1).Text
        SaveFileDialog1.ShowDialog()
        DLList.SelectedItems(0).SubItems(1).Text = SaveFileDialog1.FileName
    End Sub

    Private Sub cmdLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadFile.Click
        'load URL file
        OpenFileDialog1.Title = "Select Your URL list"
        OpenFileDialog1.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            LoadURLFile(OpenFileDialog1.FileName)
        End If
    End Sub

    Private Sub DLList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DLList.KeyDown
        'remove item
        If e.KeyCode = Keys.Delete Then
            If DLList.SelectedItems.Count > 0 Then
                Dim Index As Integer
                Index = DLList.SelectedItems(0).Index
                DLList.Items(Index).Remove()
                PWList.Items(Index).Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the whole file as ASCII and splits it on CR LF. Only lines starting with "http:" are
    ''' added, so https: lines and blank lines are skipped. Each added row has no credentials and a
    ''' target in the txtPath folder.
    ''' </summary>
    Private Sub LoadURLFile(ByVal FilePath As String)
        Dim fs As FileStream
        Dim i As Integer
        Dim temp As String
        Dim Splitter() As String

        'open file
        fs = New FileStream(FilePath, FileMode.Open, FileAccess.Read)
        'read file
        Dim b(fs.Length - 1) As Byte
        fs.Read(b, 0, fs.Length)
        fs.Flush()
        fs.Close()

        temp = System.Text.ASCIIEncoding.ASCII.GetString(b)
        Splitter = Split(temp, vbNewLine)

        'set each URL seperatly
        For i = 0 To UBound(Splitter)
            If Mid(Splitter(i), 1, 5) = "http:" Then
                PWList.Items.Add("-")
                PWList.Items(PWList.Items.Count - 1).SubItems.Add("-")
                DLList.Items.Add(Splitter(i))
                DLList.Items(DLList.Items.Count - 1).SubItems.Add(txtPath.Text & LastPath(CheckURL(Splitter(i))))
                DLList.Items(DLList.Items.Count - 1).SubItems.Add("no")
            End If
        Next
    End Sub

    Public Function CheckURL(ByVal URL As String) As String
        'Check for '?' sign
        Do Until InStr(URL, "?") = 0
            If InStr(URL, "?") > 0 Then
                URL = Mid(URL, 1, InStr(URL, "?") - 1) & Mid(URL, (InStr(URL, "?")) + 1)
            End If
        Loop

        '',' sign
        Do Until InStr(URL, ",") = 0
            If InStr(URL, ",") > 0 Then
                URL = Mid(URL, 1, InStr(URL, ",") - 1) & Mid(URL, (InStr(URL, ",")) + 1)
            End If
        Loop

        'Space
        Do Until InStr(URL, "%20") = 0
            If InStr(URL, "%20") > 0 Then
                URL = Mid(URL, 1, InStr(URL, "%20") - 1) & " " & Mid(URL, (InStr(URL, "%20")) + 3)
            End If
        Loop

        Return URL

    End Function

    Private Function LastPath(ByVal Path As String) As String
        Dim c, temp As String
        Dim i As Long
        For i = Len(Path) To 1 Step -1
            c = Mid(Path, i, 1)
            If c = "/" Or c = "\" Then Exit For
            temp = c & temp
        Next
        LastPath = temp
    End Function

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Escape in the name box closes the form without creating a job.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
    End Sub


End Class
