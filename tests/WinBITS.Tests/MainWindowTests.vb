Imports WinBITS.BITS

Public Class MainWindowTests
    Inherits ProgramTest

    Private Function NewJob(ByVal name As String, ByVal fileName As String, ByVal url As String) As Job
        Dim made As Job = Service.CreateJob(name)
        made.AddFile(Work & "\" & fileName, url)
        Return made
    End Function

    Private Shared Function Row(ByVal window As Form1) As String()
        Return window.JobList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function

    <Fact>
    Public Sub TransferredJobIsListedAndCompletedFromTheMenu()
        NewJob("fetch", "a.txt", SourceFile("a.txt", "hello file a")).ResumeJob()
        Dim window As Form1 = StartWindow()

        Assert.True(WaitFor(Function() Row(window)(1) = "Transferred"))
        Assert.Equal({"fetch", "Transferred", "12 B", "12 B", "100 %", "Normal"}, Row(window))
        Assert.StartsWith("1 Jobs ", window.StatusBar1.Panels(0).Text)

        window.JobList.Items(0).Selected = True
        CallPrivate(window, "MenuItem5_Click", Nothing, EventArgs.Empty)

        Assert.Equal("hello file a", File.ReadAllText(Path.Combine(Work, "a.txt")))
        Assert.Equal(0, window.JobList.Items.Count)
        Assert.Equal(0, Service.GetListofJobs().Count)
    End Sub

    <Fact>
    Public Sub MenusStartSuspendAndReprioritiseTheSelectedJob()
        NewJob("control", "b.zip", "http://127.0.0.1:9/b.zip")
        Dim window As Form1 = StartWindow()
        ' Nothing is known of the size before the transfer starts.
        Assert.Equal({"control", "Suspended", "?"}, Row(window).Take(3))
        window.JobList.Items(0).Selected = True

        CallPrivate(window, "MenuItem7_Click", Nothing, EventArgs.Empty)
        Assert.NotEqual(JobState.Suspended, Service.GetListofJobs()(0).State)
        window.JobList.Items(0).Selected = True
        CallPrivate(window, "MenuItem9_Click", Nothing, EventArgs.Empty)
        Assert.Equal(JobState.Suspended, Service.GetListofJobs()(0).State)
        window.JobList.Items(0).Selected = True
        CallPrivate(window, "MenuItem23_Click", Nothing, EventArgs.Empty)
        Assert.Equal(JobPriority.Low, Service.GetListofJobs()(0).Priority)
        Assert.Equal("Low", Row(window)(5))
    End Sub

    ''' <summary>
    ''' Opens the details of the first row from the toolbar; the action reads the dialog, which is
    ''' then closed.
    ''' </summary>
    Private Shared Sub ShowDetails(ByVal window As Form1, ByVal action As Action(Of frmInfo))
        window.JobList.Items(0).Selected = True
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    Dim info As frmInfo = CType(GetPrivate(window, "frmInfo"), frmInfo)
                                    If Not info.Visible Then Exit Sub
                                    closer.Stop()
                                    action(info)
                                    info.Close()
                                End Sub
        closer.Start()
        CallPrivate(window, "ToolBar1_ButtonClick", window.ToolBar1, New ToolBarButtonClickEventArgs(window.ToolBarButton2))
    End Sub

    <Fact>
    Public Sub DetailsShowTheJobAndCopyAFileUrl()
        Dim url As String = SourceFile("c.txt", "details")
        Dim shown As Job = NewJob("details", "c.txt", url)
        shown.AddFile(Work & "\d.txt", "http://127.0.0.1:9/d.txt")
        Dim window As Form1 = StartWindow()
        Dim fields() As String = Nothing
        Dim copied As String = Nothing

        ShowDetails(window, Sub(info)
                                fields = {info.Text, info.txtUsername.Text, info.txtFiles.Text, info.txtState.Text, info.txtStarted.Text, info.txtPrio.Text, info.txtSize.Text, info.FileList.Items(0).Text, info.FileList.Items(0).SubItems(1).Text, info.FileList.Items(1).SubItems(1).Text}
                                info.FileList.Items(0).Selected = True
                                CallPrivate(info, "MenuItem1_Click", Nothing, EventArgs.Empty)
                                copied = Clipboard.GetText()
                            End Sub)

        Assert.Equal({"Job: details", Environment.UserName, "2", "Suspended", shown.CreationTime.ToString(), "Normal", "?", url, Work & "\c.txt", Work & "\d.txt"}, fields)
        Assert.Equal(url, copied)
    End Sub

    <Fact>
    Public Sub DetailsShowAJobOfMoreThanTwoGigabytes()
        Dim source As String = Path.Combine(Work, "big.iso")
        Using sparse As New FileStream(source, FileMode.Create)
            sparse.SetLength(3000000000L)
        End Using
        Dim big As Job = NewJob("big", "big.iso", New Uri(source).AbsoluteUri)
        Dim window As Form1 = StartWindow()
        big.ResumeJob()
        Assert.True(WaitFor(Function() big.State = JobState.Transferring))
        big.Suspend()
        Dim size As String = Nothing

        ShowDetails(window, Sub(info) size = info.txtSize.Text)

        big.Cancel()
        Assert.Equal("2.79 GB", size)
    End Sub

    <Fact>
    Public Sub JobWithNoBytesYetKeepsEachValueInItsColumn()
        Service.CreateJob("empty")
        Dim window As Form1 = StartWindow()

        Assert.Equal({"empty", "Suspended", "0 B", "0 B", "", "Normal"}, Row(window))
    End Sub

    <Fact>
    Public Sub ClosingWithCloseToTrayKeepsTheWindowMinimisedAndTrayExitEndsIt()
        frmOptions.GlobalForm.chkClose.Checked = True
        Dim window As Form1 = StartWindow()

        window.Close()
        Application.DoEvents()

        Assert.False(window.IsDisposed)
        Assert.Equal(FormWindowState.Minimized, window.WindowState)
        Assert.False(window.ShowInTaskbar)
        ' Tray Exit: Application.Exit closes every form the message loop lists; the test has none, so
        ' it closes the window as Exit would.
        CallPrivate(window, "MenuItem29_Click", Nothing, EventArgs.Empty)
        window.Close()
        Assert.True(window.IsDisposed)
    End Sub

    <Fact>
    Public Sub FinishedJobIsAutoCompletedAndAnnounced()
        frmOptions.GlobalForm.chkBoxAutoComplete.Checked = True
        frmOptions.GlobalForm.txtDuration.Text = "200"
        Dim finished As Job = NewJob("announce", "e.txt", SourceFile("e.txt", "done"))
        Dim window As Form1 = StartWindow()
        Dim eventThread As Integer
        AddHandler window.myEvents.JobTransferred, Sub(sender, e) eventThread = Threading.Thread.CurrentThread.ManagedThreadId

        finished.ResumeJob()

        Assert.True(WaitFor(Function() window.taskbarNotifier1.Visible))
        Assert.Equal(Threading.Thread.CurrentThread.ManagedThreadId, eventThread)
        Assert.Equal("done", File.ReadAllText(Path.Combine(Work, "e.txt")))
        Assert.Equal(0, Service.GetListofJobs().Count)
        Assert.True(WaitFor(Function() window.taskbarNotifier1.Bottom = Screen.PrimaryScreen.WorkingArea.Bottom, 5))
        Assert.Equal(Screen.PrimaryScreen.WorkingArea.Right, window.taskbarNotifier1.Right)
        Assert.True(WaitFor(Function() Not window.taskbarNotifier1.Visible, 10))
    End Sub

    <Fact>
    Public Sub FailingJobIsRetriedUnderNewNamesUpToTheSetCount()
        frmOptions.GlobalForm.txtTimes.Text = "2"
        Dim failing As Job = NewJob("broken", "f.txt", New Uri(Path.Combine(Work, "missing.txt")).AbsoluteUri)
        Dim window As Form1 = StartWindow()

        failing.ResumeJob()

        Assert.True(WaitFor(Function() failing.DisplayName = "broken Retry 2" And failing.State = JobState.Error))
        WaitFor(Function() False, 2)
        Assert.Equal("broken Retry 2", failing.DisplayName)
        Assert.Equal(JobState.Error, failing.State)
    End Sub

End Class
