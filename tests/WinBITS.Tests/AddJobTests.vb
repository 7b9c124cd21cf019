Imports WinBITS.BITS

Public Class AddJobTests
    Inherits ProgramTest

    Private Shared Sub AddRow(ByVal dialog As frmAddNew, ByVal url As String, ByVal localPath As String, ByVal user As String, ByVal password As String)
        dialog.PWList.Items.Add(user).SubItems.Add(password)
        With dialog.DLList.Items.Add(url).SubItems
            .Add(localPath)
            .Add(If(user = "-", "no", "yes"))
        End With
    End Sub

    <Fact>
    Public Sub AddDialogMakesTheJobWithItsFilesLoginAndPriority()
        Dim dialog As New frmAddNew()
        dialog.Show()
        dialog.txtName.Text = "from dialog"
        dialog.ComboPrio.SelectedIndex = 1
        dialog.CheckBox1.Checked = False
        AddRow(dialog, "http://host/a.zip", Work & "\a.zip", "us@er", "secret")
        AddRow(dialog, "http://host/b.zip", Work & "\b.zip", "-", "-")
        AddRow(dialog, "https://host/c.zip", Work & "\c.zip", "me@home", "p:w/#1")
        dialog.txtPath.Text = Work & "\"
        Dim list As String = Path.Combine(Work, "list.txt")
        File.WriteAllText(list, "http://host/d.zip")
        ' Open for reading elsewhere, as a read-only file is: reading it still works.
        Using reader As New FileStream(list, FileMode.Open, FileAccess.Read, FileShare.Read)
            CallPrivate(dialog, "LoadURLFile", list)
        End Using

        CallPrivate(dialog, "cmdAddJob_Click", Nothing, EventArgs.Empty)

        Assert.Equal(DialogResult.OK, dialog.DialogResult)
        Dim made As Job = Service.GetListofJobs()(0)
        Assert.Equal("from dialog", made.DisplayName)
        Assert.Equal(JobPriority.High, made.Priority)
        Assert.Equal(JobState.Suspended, made.State)
        Assert.Equal({"http://us%40er:secret@host/a.zip", "http://host/b.zip", "https://me%40home:p%3Aw%2F%231@host/c.zip", "http://host/d.zip"}, made.Files.Select(Function(f) f.RemoteName))
        Assert.Equal({Work & "\a.zip", Work & "\b.zip", Work & "\c.zip", Work & "\d.zip"}, made.Files.Select(Function(f) f.LocalName))
        dialog.Dispose()
    End Sub

    <Fact>
    Public Sub CopiedLinkWithAListedEndingIsAppendedToTheOpenAddDialog()
        Dim window As Form1 = StartWindow()
        Dim dialog As New frmAddNew()
        dialog.txtPath.Text = Work & "\"
        SetPrivate(window, "frmAddNew", dialog)
        SetPrivate(window, "AddJobFormOpen", True)

        Clipboard.SetText("http://host/files/movie.zip")
        CallPrivate(window, "CatchURL")
        Clipboard.SetText("http://host/files/page.html")
        CallPrivate(window, "CatchURL")

        Assert.Equal(1, dialog.PWList.Items.Count)
        Assert.Equal({"http://host/files/movie.zip", Work & "\movie.zip", "no"}, dialog.DLList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        dialog.Dispose()
    End Sub

End Class
