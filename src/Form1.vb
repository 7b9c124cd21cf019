' Runs the main window of a download manager that lists background transfer jobs from the BITS
' manager object and lets the user add, inspect, suspend, resume, reprioritise, cancel and
' complete them. Row i of JobList always stands for item i of BITS.GetListofJobs(). RefreshList
' rebuilds the rows in that order, and nearly every handler acts on the job at the selected row's
' index, so the two must stay aligned. Timer1 drives the steady work: each tick shows a pending
' finish notice, updates row text and average speed, refreshes the open details dialog and, when
' enabled, turns copied links into new jobs. Job events come in through myEvents, which marks
' finished jobs by name for the next tick and retries failed ones. Options, saved window bounds
' and file-type filters live on frmOptions.GlobalForm, filled from a settings file at load.
Imports microsoft.win32
Public Class Form1
    ''' <summary>
    ''' Popup notice set up in the constructor and shown by ShowNotify when a job finishes.
    ''' </summary>
    Friend WithEvents taskbarNotifier1 As WinBITS.TaskBarNotifier
    ''' <summary>
    ''' Raises JobTransferred and JobError only for jobs passed to its AddJob. That happens for
    ''' every existing job at load and for each job added through AddnewJob.
    ''' </summary>
    Friend WithEvents myEvents As New WinBITS.BITS.JobEvents
    ''' <summary>
    ''' Handlers re-read GetListofJobs and index it by list row rather than keeping job objects.
    ''' </summary>
    Public BITS As New WinBITS.BITS.Manager()
    ''' <summary>
    ''' Used only during load, to hand each job of all users to myEvents.
    ''' </summary>
    Private myJobs As WinBITS.BITS.JobCollection
    ''' <summary>
    ''' Set by the JobTransferred handler and read on the next timer tick, where JobComplete shows
    ''' the notice and clears it. A non-empty value means a notice is pending. If two jobs finish
    ''' before a tick, only the later name is shown.
    ''' </summary>
    Private JobFinishedName As String
    ''' <summary>
    ''' BytesTransferredOld is the summed transferred bytes at the last speed sample and is reset by
    ''' RefreshList. BytesPerSecond keeps the last computed speed until the next sample.
    ''' </summary>
    Private BytesTransferredOld, BytesPerSecond As Long
    ''' <summary>
    ''' Counts timer ticks between speed samples, running 0, 1, 2 and back to 0 when a sample is
    ''' taken.
    ''' </summary>
    Private TimerinTimer As Integer
    ''' <summary>
    ''' Last clipboard text already handled, so CatchURL reacts only when the text changes.
    ''' </summary>
    Private LastClipboard As String
    ''' <summary>
    ''' True only while the add-job dialog is shown modally. CatchURL then appends links to that
    ''' dialog instead of opening a second one.
    ''' </summary>
    Private AddJobFormOpen As Boolean
    ''' <summary>
    ''' A fresh frmAddNew is made by each AddnewJob call, while frmInfo is made once at load and
    ''' reused for every details view.
    ''' </summary>
    Private frmAddNew As frmAddNew
    Private frmInfo As frmInfo
    Private BlankString As String = "                                                            "
    Private NotifyText As String
    ''' <summary>
    ''' Row index captured when a job menu is opened. MenuItem6 cancels the job at this index rather
    ''' than re-reading the selection.
    ''' </summary>
    Private CancelBuffer As Integer
    ''' <summary>
    ''' Set once the program is ending, so that closing no longer goes to the tray and
    ''' Application.Exit, which raises Closing again, is called only once. The tray icon is disposed
    ''' before each Application.Exit, which leaves it to a finalizer otherwise.
    ''' </summary>
    Private Exiting As Boolean
    ''' <summary>
    ''' The resource names below must match the embedded icons exactly, as GetManifestResourceStream
    ''' returns Nothing for an unknown name.
    ''' </summary>
    Private myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
    Private myStream1 As System.IO.Stream = myAssembly.GetManifestResourceStream("WinBITS.down.ico")
    Private Ico1 As New System.Drawing.Icon(myStream1)
    Private myStream2 As System.IO.Stream = myAssembly.GetManifestResourceStream("WinBITS.Xtoolbaraddnewjob.ico")
    Private myStream3 As System.IO.Stream = myAssembly.GetManifestResourceStream("WinBITS.Xtoolbarjobdetails.ico")
    Private myStream4 As System.IO.Stream = myAssembly.GetManifestResourceStream("WinBITS.Xtoolbarjobproperties.ico")
    Private myStream5 As System.IO.Stream = myAssembly.GetManifestResourceStream("WinBITS.Xtoolbaroptions.ico")
    Private myStream6 As System.IO.Stream = myAssembly.GetManifestResourceStream("WinBITS.Xtoolbarhelp.ico")
    Private myStream7 As System.IO.Stream = myAssembly.GetManifestResourceStream("WinBITS.Xtoolbarabout.ico")
    ''' <summary>
    ''' Toolbar icons, added to ImageListToolbar in this order during load.
    ''' </summary>
    Private TIco1 As New System.Drawing.Icon(myStream2)
    Private TIco2 As New System.Drawing.Icon(myStream3)
    Private TIco3 As New System.Drawing.Icon(myStream4)
    Private TIco4 As New System.Drawing.Icon(myStream5)
    Private TIco5 As New System.Drawing.Icon(myStream6)
    Private TIco6 As New System.Drawing.Icon(myStream7)

    ''' <summary>
    ''' Chooses between command-line and window mode by splitting the raw command line on spaces.
    ''' More than four pieces, counting the program path itself, go to cmdclass: "app.exe a b c d"
    ''' gives UBound 4 and no window is shown. A program path that contains spaces is split as well
    ''' and adds to the count.
    ''' </summary>
    Shared Sub Main()
        Dim CommandLine As String = Environment.CommandLine
        Dim ParametersCommand() As String = CommandLine.Split(" "c)
        Dim ArrayC As Integer = UBound(ParametersCommand)

        If ArrayC > 3 Then
            Dim com1 As New cmdclass(ParametersCommand)
            Application.Exit()
        Else
            ' Only this branch runs a message loop, and Application.Run returns when the main form
            ' closes.
            Application.EnableVisualStyles()
            Application.DoEvents()
            Application.Run(New Form1())

        End If
    End Sub


    ''' <summary>
    ''' Builds the popup notifier from the skin and close-button bitmaps embedded next to Form1's
    ''' type, with the same colour value passed alongside each bitmap. The rectangles place the
    ''' title and text within the skin, in pixels.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.taskbarNotifier1 = New WinBITS.TaskBarNotifier()
        Me.taskbarNotifier1.SetBackgroundBitmap(New Bitmap(Me.GetType(), "skin.bmp"), Color.FromArgb(255, 0, 255))
        Me.taskbarNotifier1.SetCloseBitmap(New Bitmap(Me.GetType(), "close.bmp"), Color.FromArgb(255, 0, 255), New Point(206, 8))
        Me.taskbarNotifier1.TitleRectangle = New Rectangle(107, 9, 70, 25)
        Me.taskbarNotifier1.TextRectangle = New Rectangle(8, 31, 215, 38)

    End Sub

    ''' <summary>
    ''' Keeps the list filling the window with 112 pixels of height left for the other controls, so
    ''' a 500-pixel-high form gives a 388-pixel list.
    ''' </summary>
    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'relocate the joblist and statusbarpanel
        JobList.Height = Me.Height - 112
        JobList.Width = Me.Width - 8
        StatusBar1.Panels(0).Width = Me.Width
        ' A minimized window reports a negative position, so checking Top > 0 keeps that position
        ' out of the saved bounds. A window at exactly the top edge is not saved either.
        If Me.Top > 0 Then
            frmOptions.GlobalForm.POSTop = Me.Top
            frmOptions.GlobalForm.POSLeft = Me.Left
            frmOptions.GlobalForm.POSWidth = Me.Width
            frmOptions.GlobalForm.POSHeigth = Me.Height
        End If
    End Sub


    ''' <summary>
    ''' Load order matters. The single-instance check runs first, options load before the
    ''' start-minimized check reads them, and RefreshList fills the list and enables Timer1 before
    ''' the job events are registered.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim thisProcs() As Process

        'check for another instance
        thisProcs = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
        ' The current process is among those found by its own name, so a length above 1 means
        ' another copy is running. The timer is stopped first so no tick runs behind the message
        ' box.
        If thisProcs.Length > 1 Then
            Timer1.Enabled = False
            MsgBox("Another Instance of WinBITS is already running")
            Exiting = True
            NotifyIcon1.Dispose()
            Application.Exit()
            Exit Sub
        End If


        'check if administator
        Dim user As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
        Dim role As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(user)
        ' Records whether the current Windows user is in the Administrators role, stored on the
        ' options form.
        If (role.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)) Then
            frmOptions.GlobalForm.UserIsAdmin = True
        Else
            frmOptions.GlobalForm.UserIsAdmin = False
        End If


        'load settings
        LoadOptions()
        If frmOptions.GlobalForm.chkStartMinimized.Checked Then
            Me.ShowInTaskbar = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
            Me.WindowState = FormWindowState.Minimized
        End If

        'attach to BITS and retrieve actual list
        RefreshList()


        'Extract icons
        ImageList1.Images.Add(System.Drawing.Icon.FromHandle(Ico1.Handle))


        'toolbar
        With Me.ImageListToolbar.Images
            ' ToolBar1_ButtonClick dispatches on a button's ImageIndex, so this order fixes the
            ' actions: 0 add job, 1 details, 2 job menu, 3 options, 4 help, 5 about.
            .Add(System.Drawing.Icon.FromHandle(TIco1.Handle))
            .Add(System.Drawing.Icon.FromHandle(TIco2.Handle))
            .Add(System.Drawing.Icon.FromHandle(TIco3.Handle))
            .Add(System.Drawing.Icon.FromHandle(TIco4.Handle))
            .Add(System.Drawing.Icon.FromHandle(TIco5.Handle))
            .Add(System.Drawing.Icon.FromHandle(TIco6.Handle))
        End With

        ' Registers each job of all users with myEvents so that transfer and error events reach
        ' the handlers at the end of this class.
        myJobs = BITS.GetListofJobs(WinBITS.BITS.JobType.AllUsers)
        For Each j As WinBITS.BITS.Job In myJobs
            myEvents.AddJob(j)
        Next

        ' Seeding with the current clipboard keeps text copied before start-up from being taken as
        ' a new link. An empty clipboard may give no data object at all.
        If Clipboard.GetDataObject IsNot Nothing Then LastClipboard = Clipboard.GetDataObject.GetData(DataFormats.Text, True)
        ' UpdateList reads frmInfo.shown on every tick, so the dialog object must exist from here
        ' on. Timer1 ticks on the UI thread, so no tick runs before Load returns.
        frmInfo = New frmInfo

    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' A tool-window border with no taskbar entry keeps the window out of Alt+Tab as well. The
        ' tray icon brings it back. Each is set only when it differs, as setting it raises SizeChanged.
        If Me.WindowState = FormWindowState.Minimized And frmOptions.GlobalForm.chkMinimize.Checked Then
            If Me.ShowInTaskbar Then Me.ShowInTaskbar = False
            If Me.FormBorderStyle <> Windows.Forms.FormBorderStyle.SizableToolWindow Then Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
        End If
    End Sub


    ''' <summary>
    ''' With the close-to-tray option, closing hides the window in the tray and cancels the close.
    ''' Otherwise the first close hands the options to UpdateOptions and starts the exit. The
    ''' Closing raised again by Application.Exit finds Exiting set, and the close goes on.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If frmOptions.GlobalForm.chkClose.Checked And Not Exiting Then
            Me.WindowState = FormWindowState.Minimized
            Me.ShowInTaskbar = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
            e.Cancel = True
        ElseIf Not Exiting Then
            Exiting = True
            frmOptions.GlobalForm.UpdateOptions()
            NotifyIcon1.Dispose()
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Same saved-bounds rule as the Resize handler: bounds are copied only while Top is above 0.
    ''' </summary>
    Private Sub Form1_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        If Me.Top > 0 Then
            frmOptions.GlobalForm.POSTop = Me.Top
            frmOptions.GlobalForm.POSLeft = Me.Left
            frmOptions.GlobalForm.POSWidth = Me.Width
            frmOptions.GlobalForm.POSHeigth = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' A job that is not yet transferred opens the details dialog. A transferred one is completed,
    ''' and its file or folder is opened.
    ''' </summary>
    Private Sub JobList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles JobList.DoubleClick
        If Not BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Transferred Then

            ShowDetails()
        Else
            'Complete job
            Dim localfilepath As String
            ' With one file the file itself is opened, and with several the folder of the first
            ' file. Example: "C:\dl\a.zip" has LastPath "a.zip", 5 characters, so Mid keeps the
            ' first 6 characters, "C:\dl\". The path is read before CompleteSelected and
            ' RefreshList change the rows the index points at.
            If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files.Count = 1 Then
                localfilepath = BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName
            Else
                localfilepath = Mid$(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName, 1, Len(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName) - Len(LastPath(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName)))
            End If
            CompleteSelected()
            RefreshList()

            'start file
            Try
                ' If starting the path fails, the containing folder is started instead, cut the
                ' same way as above.
                System.Diagnostics.Process.Start(localfilepath)

            Catch
                System.Diagnostics.Process.Start(Mid$(localfilepath, 1, Len(localfilepath) - Len(LastPath(localfilepath))))

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Sets up the right-click menu from the selected job's state. The selected index is kept in
    ''' CancelBuffer for MenuItem6.
    ''' </summary>
    Private Sub JobList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles JobList.MouseUp
        If e.Button = MouseButtons.Right Then
            If JobList.SelectedItems.Count > 0 Then
                CancelBuffer = JobList.SelectedItems(0).Index
            End If
            ' With no rows or no selection, items 1 to 10 are disabled, and item 0 keeps its
            ' state.
            If JobList.Items.Count = 0 Or JobList.SelectedItems.Count = 0 Then
                With ContextMenuList
                    .MenuItems(1).Enabled = False
                    .MenuItems(2).Enabled = False
                    .MenuItems(3).Enabled = False
                    .MenuItems(4).Enabled = False
                    .MenuItems(5).Enabled = False
                    .MenuItems(6).Enabled = False
                    .MenuItems(7).Enabled = False
                    .MenuItems(8).Enabled = False
                    .MenuItems(9).Enabled = False
                    .MenuItems(10).Enabled = False

                End With
                ContextMenuList.Show(DirectCast(sender, ListView), New Point(e.X, e.Y))
            Else
                With ContextMenuList
                    .MenuItems(6).Enabled = True
                    .MenuItems(7).Enabled = True
                    .MenuItems(2).Enabled = True
                End With

                If JobList.SelectedItems.Count = 0 Then Exit Sub

                ' Item 4 is enabled only for a suspended job and item 5 only for a transferring,
                ' connecting or queued one. Items 9 and 10 are enabled only for a transferred one,
                ' which also loses item 6.
                If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Suspended Then
                    ContextMenuList.MenuItems(4).Enabled = True
                Else
                    ContextMenuList.MenuItems(4).Enabled = False
                End If

                If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Transferring Or BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Connecting Or BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Queued Then
                    ContextMenuList.MenuItems(5).Enabled = True
                Else
                    ContextMenuList.MenuItems(5).Enabled = False
                End If

                If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Transferred Then
                    ContextMenuList.MenuItems(9).Enabled = True
                    ContextMenuList.MenuItems(10).Enabled = True
                    ContextMenuList.MenuItems(6).Enabled = False
                Else
                    ContextMenuList.MenuItems(9).Enabled = False
                    ContextMenuList.MenuItems(10).Enabled = False
                End If

                ContextMenuList.Show(DirectCast(sender, ListView), New Point(e.X, e.Y))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toolbar buttons 2 and 3 need a selected job, so they follow the selection. RefreshList
    ''' disables them again, as rebuilding the rows clears the selection.
    ''' </summary>
    Private Sub JobList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JobList.Click
        If JobList.SelectedItems.Count > 0 Then
            ToolBar1.Buttons(2).Enabled = True
            ToolBar1.Buttons(3).Enabled = True
        Else
            ToolBar1.Buttons(2).Enabled = False
            ToolBar1.Buttons(3).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Repeats the Click check on every mouse move over the list, so the buttons follow selection
    ''' changes made without a click.
    ''' </summary>
    Private Sub JobList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles JobList.MouseMove
        If JobList.SelectedItems.Count > 0 Then
            ToolBar1.Buttons(2).Enabled = True
            ToolBar1.Buttons(3).Enabled = True
        Else
            ToolBar1.Buttons(2).Enabled = False
            ToolBar1.Buttons(3).Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Dispatches on the button's image index, whose order is set in Form1_Load, not on its
    ''' position in the toolbar.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case e.Button.ImageIndex
            Case Is = 0
                AddnewJob("")
            Case Is = 1
                ShowDetails()
            Case Is = 2
                ' The job menu gets the same state rules as the right-click menu under this menu's
                ' item numbers: 0 for suspended; 1 for transferring, connecting or queued; 5 and 6
                ' for transferred, with 2 disabled then. It reads SelectedItems(0), so a row must
                ' be selected.
                If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Suspended Then
                    ContextMenuToolBar.MenuItems(0).Enabled = True
                Else
                    ContextMenuToolBar.MenuItems(0).Enabled = False
                End If

                If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Transferring Or BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Connecting Or BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Queued Then
                    ContextMenuToolBar.MenuItems(1).Enabled = True
                Else
                    ContextMenuToolBar.MenuItems(1).Enabled = False
                End If

                If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).State = WinBITS.BITS.JobState.Transferred Then
                    ContextMenuToolBar.MenuItems(5).Enabled = True
                    ContextMenuToolBar.MenuItems(6).Enabled = True
                    ContextMenuToolBar.MenuItems(2).Enabled = False
                Else
                    ContextMenuToolBar.MenuItems(5).Enabled = False
                    ContextMenuToolBar.MenuItems(6).Enabled = False
                    ContextMenuToolBar.MenuItems(2).Enabled = True
                End If



                ' The row index is stored for MenuItem6, and the menu opens at a fixed point under
                ' the toolbar.
                CancelBuffer = JobList.SelectedItems(0).Index
                ContextMenuToolBar.Show(DirectCast(sender, ToolBar), New Point(180, ToolBar1.Height - 10))

            Case Is = 3
                ' The options dialog is modal, so txtPath is focused only after it has closed.
                frmOptions.GlobalForm.ShowDialog()
                frmOptions.GlobalForm.txtPath.Focus()

            Case Is = 4
                'help
                Process.Start(Application.StartupPath & "\manual\manual.html")

            Case Is = 5
                Dim frmAbout As New frmAbout
                frmAbout.ShowDialog()
        End Select
    End Sub


    'Tray icon functions

    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        ' Restores a minimized window and undoes the tray mode set by SizeChanged and Closing,
        ' bringing back the taskbar entry and the sizable border.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.Focus()
        End If
        If Not Me.ShowInTaskbar Then
            Me.ShowInTaskbar = True
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        End If
    End Sub


    'jobctx1

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Both menus map onto the same job actions. Each handler acts on the job at the selected
        ' row's index and then rebuilds the rows with RefreshList, so new states and priorities
        ' show at once.
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).ResumeJob()
        RefreshList()
    End Sub

    Private Sub MenuItem12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Suspend()
        RefreshList()
    End Sub

    Private Sub MenuItem18_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        ' The four priority handlers each set one JobPriority value on the selected job.
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.Foreground
        RefreshList()
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.High
        RefreshList()
    End Sub

    Private Sub MenuItem20_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.Normal
        RefreshList()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.Low
        RefreshList()
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        ' The index is taken before the confirmation box, and that same index is cancelled on Yes.
        CancelBuffer = JobList.SelectedItems(0).Index
        If MsgBox("Are you sure you want to cancel Job: " & JobList.SelectedItems(0).Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            BITS.GetListofJobs()(CancelBuffer).Cancel()
            RefreshList()
        End If
    End Sub

    Private Sub MenuItem16_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        CompleteSelected()
        RefreshList()
    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Dim localfilepath As String
        ' Same open-after-complete steps as the list double-click. The path is read, the job
        ' completed, the rows rebuilt, and the file or its folder started.
        If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files.Count = 1 Then
            localfilepath = BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName
        Else
            localfilepath = Mid$(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName, 1, Len(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName) - Len(LastPath(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName)))
        End If
        'complete job
        CompleteSelected()
        RefreshList()

        'start file
        Try
            Process.Start(localfilepath)

        Catch
            Process.Start(Mid$(localfilepath, 1, Len(localfilepath) - Len(LastPath(localfilepath))))

        End Try
    End Sub


    'toolbar ctx

    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        Dim localfilepath As String
        ' Toolbar-menu twin of MenuItem30. JobList_DoubleClick shows how the folder path is cut.
        If BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files.Count = 1 Then
            localfilepath = BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName
        Else

            localfilepath = Mid$(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName, 1, Len(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName) - Len(LastPath(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(0).LocalName)))
        End If
        'complete job
        CompleteSelected()
        RefreshList()

        'start file
        Try
            Process.Start(localfilepath)

        Catch
            Process.Start(Mid$(localfilepath, 1, Len(localfilepath) - Len(LastPath(localfilepath))))

        End Try
    End Sub


    'right click/joblist ctx

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        'add new job
        AddnewJob("")
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ShowDetails()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).ResumeJob()
        RefreshList()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Suspend()
        RefreshList()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.Foreground
        RefreshList()
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.High
        RefreshList()
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.Normal
        RefreshList()
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Priority = WinBITS.BITS.JobPriority.Low
        RefreshList()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        'Cancel job
        If MsgBox("Are you sure you want to cancel Job: " & JobList.SelectedItems(0).Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Cancels the job at CancelBuffer, the row selected when the menu opened, while the
            ' confirmation text names the row selected now.
            BITS.GetListofJobs()(CancelBuffer).Cancel()
            RefreshList()
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        'complete job
        CompleteSelected()
        RefreshList()
    End Sub


    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        'show window
        If Me.WindowState = FormWindowState.Minimized Then

            ' Restores a minimized window from the tray menu and brings back its taskbar entry.
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Normal
            Me.ShowInTaskbar = True
        Else
            Me.Focus()
        End If
        If Not Me.ShowInTaskbar Then
            Me.ShowInTaskbar = True
        End If

    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        'add new job
        AddnewJob("")

    End Sub

    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        'exit
        frmOptions.GlobalForm.UpdateOptions()
        ' Exiting must be set before Application.Exit so the Closing handler neither sends the
        ' window to the tray nor starts a second exit.
        Exiting = True
        NotifyIcon1.Dispose()
        Application.Exit()

    End Sub


    'Timer functions

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Any error in this tick, such as a row count that no longer matches or a job gone between
        ' calls, skips the rest of the tick and rebuilds the list instead.
        On Error GoTo L0
        ' Order per tick: first a pending finish notice, then the row and speed update, then the
        ' clipboard check when that option is on.
        If Len(JobFinishedName) > 0 Then JobComplete()
        UpdateList()
        If frmOptions.GlobalForm.chkCheckClipb.Checked Then CatchURL()
        Exit Sub
L0:
        RefreshList()
    End Sub


    'private functions

    Private Sub UpdateList()
        'check if joblist still matches with Bitslist (with running events this is a nice piece of extra security)
        If BITS.GetListofJobs().Count <> JobList.Items.Count Then
            ' A changed job count means rows and jobs no longer line up. The list is rebuilt
            ' before the in-place updates below index both by x.
            RefreshList()
        End If

        Dim x As Integer
        Dim AllTotalSize As Long
        Dim AllTotalTransferred As Long

        ' Updates each row's cells in place: state, size, transferred, percent and priority, in
        ' the column order RefreshList created.
        For x = 0 To BITS.GetListofJobs.Count - 1
            JobList.Items(x).SubItems(1).Text = BITS.GetListofJobs()(x).State.ToString
            ' Totals of 10^13 bytes or more show "?" and are left out of the summed size, while
            ' their transferred bytes still count.
            If BITS.GetListofJobs()(x).Progress.BytesTotal < 10000000000000 Then
                AllTotalSize = AllTotalSize + BITS.GetListofJobs()(x).Progress.BytesTotal
                JobList.Items(x).SubItems(2).Text = FormatSize(BITS.GetListofJobs()(x).Progress.BytesTotal)
            Else
                JobList.Items(x).SubItems(2).Text = "?"
            End If
            JobList.Items(x).SubItems(3).Text = FormatSize(BITS.GetListofJobs()(x).Progress.BytesTransferred)
            AllTotalTransferred = AllTotalTransferred + BITS.GetListofJobs()(x).Progress.BytesTransferred

            If BITS.GetListofJobs()(x).Progress.BytesTotal > 0 Then
                ' The percentage is the first four characters of the number's text: 1/3 gives
                ' 33.3333… and shows "33.3 %", and 100 shows "100 %". A job with no total size
                ' keeps its old percent text.
                JobList.Items(x).SubItems(4).Text = Mid$(BITS.GetListofJobs()(x).Progress.BytesTransferred / BITS.GetListofJobs()(x).Progress.BytesTotal * 100, 1, 4) & " %"
            End If
            JobList.Items(x).SubItems(5).Text = BITS.GetListofJobs()(x).Priority.ToString

        Next

        'calculate speed
        If TimerinTimer = 2 Then
            ' Speed is sampled every third tick, when TimerinTimer has reached 2. The growth of
            ' the summed transferred bytes since the last sample is divided by 4.5. Example:
            ' 9,000,000 more bytes give 2,000,000 per second, shown as "1.91 MB/s".
            BytesPerSecond = CLng((AllTotalTransferred - BytesTransferredOld) / 4.5)
            BytesTransferredOld = AllTotalTransferred
            TimerinTimer = 0
        Else
            TimerinTimer += 1
        End If

        ' Without a positive speed, the status text drops the speed part and the tray tip shows 0
        ' KB/s.
        If BytesPerSecond > 0 Then
            StatusBar1.Panels(0).Text = CStr(BITS.GetListofJobs.Count) & " Jobs total. " & FormatSize(AllTotalSize) & " total. " & FormatSize(AllTotalTransferred) & " transferred. Average Speed: " & FormatSize(BytesPerSecond) & "/s."
            NotifyIcon1.Text = "Average Speed: " & FormatSize(BytesPerSecond) & "/s"
        Else
            StatusBar1.Panels(0).Text = CStr(BITS.GetListofJobs.Count) & " Jobs Total. " & FormatSize(AllTotalSize) & " Total. " & FormatSize(AllTotalTransferred) & " transferred. "
            NotifyIcon1.Text = "Average Speed: 0 KB/s"
        End If

        ' JobID is the job index stored by ShowDetails. The progress bar value, in kilobytes as
        ' there, has to stay within the Maximum set there.
        If frmInfo.shown Then
            frmInfo.txtTransferred.Text = FormatSize(BITS.GetListofJobs()(frmInfo.JobID).Progress.BytesTransferred)
            frmInfo.txtState.Text = BITS.GetListofJobs()(frmInfo.JobID).State.ToString
            frmInfo.txtPercent.Text = Mid$(BITS.GetListofJobs()(frmInfo.JobID).Progress.BytesTransferred / BITS.GetListofJobs()(frmInfo.JobID).Progress.BytesTotal * 100, 1, 4) & " %"
            frmInfo.ProgressBar1.Value = CInt(BITS.GetListofJobs()(frmInfo.JobID).Progress.BytesTransferred / 1024)
        End If

    End Sub


    ''' <summary>
    ''' Runs on the timer tick after a JobTransferred event. It plays the chosen sound, shows the
    ''' popup, then clears JobFinishedName so the notice fires once. If txtDuration does not hold a
    ''' number, CInt throws before the clear, and the tick's error path takes over.
    ''' </summary>
    Private Sub JobComplete()
        'play sound
        If frmOptions.GlobalForm.ChkPlaySound.Checked Then
            soundMod.playSound(frmOptions.GlobalForm.txtSoundPath.Text)
        End If

        'show tray notify
        If frmOptions.GlobalForm.chkenabletray.Checked Then
            ' The popup gets 500 for rising, the options duration and 500 for falling, passed
            ' straight to the notifier's Show.
            ShowNotify("Job finished", "Job: " & JobFinishedName & " finished.", 500, CInt(frmOptions.GlobalForm.txtDuration.Text), 500)
        End If

        'empty buffer
        JobFinishedName = ""
    End Sub


    Private Sub CatchURL()
        Dim i As Integer

        If Clipboard.GetDataObject Is Nothing Then Exit Sub
        If LastClipboard <> Clipboard.GetDataObject.GetData(DataFormats.Text, True) Then
            Dim ClipboardText As String = Clipboard.GetDataObject.GetData(DataFormats.Text, True)
            LastClipboard = ClipboardText

            If Mid$(ClipboardText, 1, 7) = "http://" Or Mid$(ClipboardText, 1, 7) = "file://" Then
                'check if file type is correct

                Dim st As String = ClipboardText
                Do
                    st = Mid$(st, InStr(st, ".") + 1)
                Loop Until InStr(st, ".") = 0

                st = "." & st
                ' The ending must equal one of the lstEndings entries, so an empty list rejects
                ' every link. The GoTo jumps past the rejecting Exit Sub.
                If Not frmOptions.GlobalForm.chkAllFileTypes.Checked Then
                    If frmOptions.GlobalForm.lstEndings.Items.Count = 0 Then Exit Sub
                    For i = 0 To frmOptions.GlobalForm.lstEndings.Items.Count - 1
                        If st = frmOptions.GlobalForm.lstEndings.Items(i) Then GoTo OK
                    Next
                    Exit Sub
                End If
OK:

                ' While the add dialog is open, each line that is a link is appended to it. Each
                ' DLList row gets a PWList row of "-" cells, so both lists stay in step. The
                ' target path comes from the open dialog's own txtPath.
                If AddJobFormOpen Then
                    Dim url() As String = Split(ClipboardText, vbCrLf)

                    Dim x As Integer

                    For x = 0 To UBound(url)
                        If Mid$(url(x), 1, 7) = "http://" Or Mid$(url(x), 1, 7) = "file://" Then
                            With frmAddNew
                                .PWList.Items.Add("-")
                                .PWList.Items(.PWList.Items.Count - 1).SubItems.Add("-")
                                .DLList.Items.Add(url(x))
                                .DLList.Items(.DLList.Items.Count - 1).SubItems.Add(frmAddNew.txtPath.Text & LastPath(.CheckURL(url(x))))
                                .DLList.Items(.DLList.Items.Count - 1).SubItems.Add("no")
                            End With

                        End If

                    Next x


                Else
                    System.Windows.Forms.Application.EnableVisualStyles()
                    System.Windows.Forms.Application.DoEvents()
                    ' Opened after this tick returns, so that the timer goes on ticking meanwhile.
                    Me.BeginInvoke(New Action(Of String)(AddressOf AddnewJob), ClipboardText)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the job list, so row i is job i again. Each row gets name, state,
    ''' size, transferred, percent and priority, the cell order UpdateList writes into.
    ''' </summary>
    Private Sub RefreshList()
        JobList.Items.Clear()

        Dim i As Integer
        Dim AllTotalSize As Long
        Dim AllTotalTransferred As Long

        For i = 0 To BITS.GetListofJobs.Count - 1
            JobList.Items.Add(BITS.GetListofJobs()(i).DisplayName, 0)
            JobList.Items(JobList.Items.Count - 1).SubItems.Add(BITS.GetListofJobs()(i).State.ToString)
            ' JobList.Items.Count - 1 equals i here, as exactly one row is added per pass. Sizes
            ' of 10^13 bytes or more show "?" and stay out of the total.
            If BITS.GetListofJobs()(JobList.Items.Count - 1).Progress.BytesTotal < 10000000000000 Then
                AllTotalSize = AllTotalSize + BITS.GetListofJobs()(i).Progress.BytesTotal
                JobList.Items(JobList.Items.Count - 1).SubItems.Add(FormatSize(BITS.GetListofJobs()(JobList.Items.Count - 1).Progress.BytesTotal))
            Else
                JobList.Items(JobList.Items.Count - 1).SubItems.Add("?")
            End If
            JobList.Items(JobList.Items.Count - 1).SubItems.Add(FormatSize(BITS.GetListofJobs()(i).Progress.BytesTransferred))
            AllTotalTransferred = AllTotalTransferred + BITS.GetListofJobs()(i).Progress.BytesTransferred

            If BITS.GetListofJobs()(i).Progress.BytesTotal > 0 Then
                JobList.Items(JobList.Items.Count - 1).SubItems.Add(Mid$(BITS.GetListofJobs()(i).Progress.BytesTransferred / BITS.GetListofJobs()(i).Progress.BytesTotal * 100, 1, 4) & " %")
            Else
                ' An empty percent cell keeps the row's cell count the same for jobs with no total
                ' size, as UpdateList writes to SubItems by position.
                JobList.Items(JobList.Items.Count - 1).SubItems.Add("")
            End If
            JobList.Items(JobList.Items.Count - 1).SubItems.Add(BITS.GetListofJobs()(i).Priority.ToString)
        Next
        StatusBar1.Panels(0).Text = CStr(BITS.GetListofJobs.Count) & " Jobs Total. " & FormatSize(AllTotalSize) & " Total. " & FormatSize(AllTotalTransferred) & " transferred. "

        ' Enabling the timer here starts it after load and restarts it after the tick's error
        ' path. The speed baseline is reset to the current total, so the next sample counts only
        ' bytes moved from now on.
        Timer1.Enabled = True
        BytesTransferredOld = AllTotalTransferred

        ToolBar1.Buttons(2).Enabled = False
        ToolBar1.Buttons(3).Enabled = False

    End Sub


    Private Sub LoadOptions()
        If Not System.IO.File.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\WinBITS\settings.dat") Then
            frmOptions.GlobalForm.txtPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\"

            Exit Sub
        End If

        Dim options As String
        Dim c() As String
        Dim fs As New System.IO.FileStream(System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\WinBITS\settings.dat", System.IO.FileMode.Open)
        Dim bytes(fs.Length - 1) As Byte

        fs.Read(bytes, 0, fs.Length)
        fs.Flush()
        fs.Close()


        'read options

        options = System.Text.Encoding.ASCII.GetString(bytes)
        Dim d() As String = Split(options, vbCrLf)
        If UBound(d) <> 17 Then
            frmOptions.GlobalForm.txtPath.Text = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\"
            Exit Sub
        End If

        ' From here on a failing line is skipped and the next one runs, so one bad value does not
        ' stop the rest from loading.
        On Error Resume Next
        If d(1) = "0" Then
            frmOptions.GlobalForm.chkBoxAutoComplete.Checked = False
        Else
            frmOptions.GlobalForm.chkBoxAutoComplete.Checked = True
        End If

        If d(2) = "0" Then
            frmOptions.GlobalForm.chkenabletray.Checked = False
        Else
            frmOptions.GlobalForm.chkenabletray.Checked = True
        End If

        If d(3) = "0" Then
            frmOptions.GlobalForm.ChkPlaySound.Checked = False
        Else
            frmOptions.GlobalForm.ChkPlaySound.Checked = True
        End If

        If d(4) = "0" Then
            frmOptions.GlobalForm.chkCheckClipb.Checked = False
        Else
            frmOptions.GlobalForm.chkCheckClipb.Checked = True
        End If

        If d(5) = "0" Then
            frmOptions.GlobalForm.chkMinimize.Checked = False
        Else
            frmOptions.GlobalForm.chkMinimize.Checked = True
        End If

        If d(6) = "0" Then
            frmOptions.GlobalForm.chkClose.Checked = False
        Else
            frmOptions.GlobalForm.chkClose.Checked = True
        End If

        If d(7) = "0" Then
            frmOptions.GlobalForm.chkStartMinimized.Checked = False
        Else
            frmOptions.GlobalForm.chkStartMinimized.Checked = True
        End If

        If d(8) = "0" Then
            frmOptions.GlobalForm.chkAddNewTop.Checked = False
        Else
            frmOptions.GlobalForm.chkAddNewTop.Checked = True
        End If

        If d(9) = "0" Then
            frmOptions.GlobalForm.chkKeepTime.Checked = False
        Else
            frmOptions.GlobalForm.chkKeepTime.Checked = True
        End If

        'read timer
        Dim tr As String = d(10)
        Do While Mid$(tr, 1, 1) = "X"
            tr = Mid$(tr, 2)
        Loop
        frmOptions.GlobalForm.txtDuration.Text = tr

        If d(10) = "XX" Then
            frmOptions.GlobalForm.txtPath.Text = Application.StartupPath & "\"
        Else
            frmOptions.GlobalForm.txtPath.Text = d(11)
        End If
        frmOptions.GlobalForm.txtSoundPath.Text = d(12)

        'read last window positions
        Dim WindowPosition() As String = Split(d(13), ",")
        Me.Top = CInt(WindowPosition(0))
        Me.Left = CInt(WindowPosition(1))
        Me.Height = CInt(WindowPosition(2))
        Me.Width = CInt(WindowPosition(3))


        ' Allowing all file types also disables the controls for editing the endings list.
        If d(14) = "0" Then
            frmOptions.GlobalForm.chkAllFileTypes.Checked = False
        Else
            frmOptions.GlobalForm.chkAllFileTypes.Checked = True
            frmOptions.GlobalForm.cmdAddnewFile.Enabled = False
            frmOptions.GlobalForm.cmdRemoveSelectedFile.Enabled = False
            frmOptions.GlobalForm.lstEndings.Enabled = False
        End If

        If UBound(c) > 0 Then frmOptions.GlobalForm.lstEndings.Items.Clear()
        c = Split(d(15), ";")
        Dim m As Integer
        For m = LBound(c) To UBound(c)
            frmOptions.GlobalForm.lstEndings.Items.Add(c(m))
        Next m

        If d(16) = "0" Then
            frmOptions.GlobalForm.chkRetry.Checked = False
        Else
            frmOptions.GlobalForm.chkRetry.Checked = True
        End If

        frmOptions.GlobalForm.txtTimes.Text = d(17)

    End Sub


    ''' <summary>
    ''' Completes the job at the selected row. The local file names are read first, because the date
    ''' change runs after Complete. Unless keep-time is on, each file's last write time is then set
    ''' to now.
    ''' </summary>
    Private Sub CompleteSelected()
        Dim FileNames(BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files.Count - 1) As String
        Dim i As Integer
        For i = 0 To BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files.Count - 1
            FileNames(i) = BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Files(i).LocalName
        Next
        BITS.GetListofJobs()(JobList.SelectedItems(0).Index).Complete()

        If Not frmOptions.GlobalForm.chkKeepTime.Checked Then
            ChangeFileDate(FileNames)
        End If
    End Sub


    ''' <summary>
    ''' Fills the details dialog for the selected job and shows it modally. JobID keeps the row
    ''' index, so UpdateList, still ticking during the dialog, refreshes the same job.
    ''' </summary>
    Private Sub ShowDetails()
        If JobList.SelectedItems.Count = 0 Then Exit Sub
        Dim i As Integer
        Dim SelectedIndex As Integer = JobList.SelectedItems(0).Index

        frmInfo.Text = "Job: " & BITS.GetListofJobs()(SelectedIndex).DisplayName
        frmInfo.txtJobName.Text = BITS.GetListofJobs()(SelectedIndex).DisplayName
        frmInfo.txtUsername.Text = BITS.GetListofJobs()(SelectedIndex).GetOwnerName()
        frmInfo.txtFiles.Text = CStr(BITS.GetListofJobs()(SelectedIndex).Files.Count)
        frmInfo.txtState.Text = BITS.GetListofJobs()(SelectedIndex).State.ToString
        frmInfo.txtStarted.Text = BITS.GetListofJobs()(SelectedIndex).CreationTime.ToString()
        frmInfo.txtPrio.Text = BITS.GetListofJobs()(SelectedIndex).Priority.ToString()

        ' Sizes of 10^11 bytes or more show as "?" and leave the progress bar maximum unchanged. The
        ' bar counts kilobytes, so that every size below that fits its Integer range.
        If BITS.GetListofJobs()(SelectedIndex).Progress.BytesTotal < 100000000000 Then
            frmInfo.txtSize.Text = FormatSize(BITS.GetListofJobs()(SelectedIndex).Progress.BytesTotal)
        Else
            frmInfo.txtSize.Text = "?"
        End If

        frmInfo.txtTransferred.Text = FormatSize(BITS.GetListofJobs()(SelectedIndex).Progress.BytesTransferred)
        frmInfo.FileList.Items.Clear()

        For i = 0 To BITS.GetListofJobs()(SelectedIndex).Files.Count - 1
            frmInfo.FileList.Items.Add(BITS.GetListofJobs()(SelectedIndex).Files(i).RemoteName)
            frmInfo.FileList.Items(i).SubItems.Add(BITS.GetListofJobs()(SelectedIndex).Files(i).LocalName)

        Next i

        If BITS.GetListofJobs()(SelectedIndex).Progress.BytesTotal < 100000000000 Then
            ' The maximum is the total in kilobytes, the unit UpdateList also uses for the value,
            ' so 2,048,000 bytes give 2000.
            frmInfo.ProgressBar1.Maximum = CInt(BITS.GetListofJobs()(SelectedIndex).Progress.BytesTotal / 1024)
        End If

        If BITS.GetListofJobs()(SelectedIndex).Progress.BytesTotal > 0 Then
            frmInfo.txtPercent.Text = Mid$(BITS.GetListofJobs()(SelectedIndex).Progress.BytesTransferred / BITS.GetListofJobs()(SelectedIndex).Progress.BytesTotal * 100, 1, 4) & " %"
            frmInfo.ProgressBar1.Value = CInt(BITS.GetListofJobs()(SelectedIndex).Progress.BytesTransferred / 1024)
        End If

        frmInfo.shown = True
        frmInfo.JobID = SelectedIndex
        ' The dialog opens 50 pixels above the main window, or 50 below when the main window's top
        ' is under 50, and 30 pixels to the right.
        If Me.Top < 50 Then
            frmInfo.Top = Me.Top + 50
        Else
            frmInfo.Top = Me.Top - 50
        End If
        frmInfo.Left = Me.Left + 30

        frmInfo.shown = True
        frmInfo.ShowDialog()

    End Sub


    Private Sub AddnewJob(ByVal URL As String)

        frmAddNew = New frmAddNew
        ' With the main window minimized, the dialog is centred on the screen instead.
        If Me.WindowState = FormWindowState.Minimized Then
            frmAddNew.StartPosition = FormStartPosition.CenterScreen
        End If
        frmAddNew.DLList.Items.Clear()
        frmAddNew.PWList.Items.Clear()
        If Len(URL) > 0 Then
            Dim Links() As String = Split(URL, vbCrLf)
            Dim x As Integer

            For x = 0 To UBound(Links)
                If Mid$(Links(x), 1, 7) = "http://" Or Mid$(Links(x), 1, 7) = "file://" Then
                    With frmAddNew
                        .PWList.Items.Add("-")
                        .PWList.Items(.PWList.Items.Count - 1).SubItems.Add("-")
                        .DLList.Items.Add(Links(x))
                        ' Each link adds a "-" row to PWList in step with its DLList row. The
                        ' target is the options download path plus the last segment of what
                        ' CheckURL returns: with "C:\dl\" and a result ending in "/b.zip", it is
                        ' "C:\dl\b.zip".
                        .DLList.Items(.DLList.Items.Count - 1).SubItems.Add(frmOptions.GlobalForm.txtPath.Text & LastPath(.CheckURL(Links(x))))
                        .DLList.Items(.DLList.Items.Count - 1).SubItems.Add("no")
                    End With
                End If
            Next x
        End If
        frmAddNew.txtName.Focus()
        ' Set around the modal ShowDialog so links caught by CatchURL meanwhile go into this
        ' dialog. On OK the list is rebuilt and the new job is registered with myEvents.
        AddJobFormOpen = True
        If frmAddNew.ShowDialog = DialogResult.OK Then
            RefreshList()
            myEvents.AddJob(frmAddNew.NewJob)
        End If
        AddJobFormOpen = False


    End Sub

    ''' <summary>
    ''' Sets each file's last write time to now. A file that cannot be changed throws and leaves the
    ''' files after it untouched.
    ''' </summary>
    Private Sub ChangeFileDate(ByVal FileNames() As String)
        Dim x As Integer
        For x = LBound(FileNames) To UBound(FileNames)
            System.IO.File.SetLastWriteTime(FileNames(x), Date.Now)
        Next
    End Sub


    Private Function LastPath(ByVal Path As String) As String
        Dim L As String
        Dim NewPath As String
        Dim X As Long
        For X = Len(Path) To 1 Step -1
            L = Mid$(Path, CInt(X), 1)
            If L = "/" Or L = "\" Then Exit For
            NewPath = L & NewPath
        Next X
        LastPath = NewPath
    End Function

    ''' <summary>
    ''' Shows the popup with only its close button clickable and no lingering on mouse-over. Raise,
    ''' Duration and Fall go straight to the notifier's Show.
    ''' </summary>
    Friend Sub ShowNotify(ByVal Title As String, ByVal Text As String, ByVal Raise As Integer, ByVal Duration As Integer, ByVal Fall As Integer)

        With Me.taskbarNotifier1

            .CloseButtonClickEnabled = True
            .TitleClickEnabled = False
            .TextClickEnabled = False
            .DrawTextFocusRect = True

            .KeepVisibleOnMouseOver = False
            .ReShowOnMouseOver = False


            .Show(Title, Text, Raise, Duration, Fall)


        End With

    End Sub

    ''' <summary>
    ''' Splits a count of seconds into hours, minutes and seconds, leaving out hours when zero.
    ''' Example: 3725 mod 3600 is 125, so 1 hour; 125 then gives 2 minutes and 5 seconds, for "1h 2m
    ''' 5s". Input 125 alone gives "2m 5s".
    ''' </summary>
    Function TimeFormat(ByVal secondsIn) As String

        Dim Hrs As Integer

        Hrs = (secondsIn - (secondsIn Mod 3600)) / 3600
        secondsIn = secondsIn - (Hrs * 3600)

        Dim Mins As Integer

        Mins = (secondsIn - (secondsIn Mod 60)) / 60
        secondsIn = secondsIn - (Mins * 60)

        Dim Secs As Integer = secondsIn

        If Hrs > 0 Then
            TimeFormat = Hrs & "h " & Mins & "m " & Secs & "s"
        Else
            TimeFormat = Mins & "m " & Secs & "s"
        End If

    End Function

    ''' <summary>
    ''' Picks the largest unit the size reaches, in steps of 1024, with two decimals above bytes.
    ''' For example, 500 gives "500 B", 1536 gives "1.50 KB" and 3,221,225,472 gives "3.00 GB".
    ''' Separators follow the current culture, and negative values land in the bytes branch.
    ''' </summary>
    Private Function FormatSize(ByVal FileSize As Long) As String

        If FileSize < 1024 Then
            Return String.Format("{0:N0} B", FileSize)

        ElseIf FileSize < 1048576 Then
            Return String.Format("{0:N2} KB", FileSize / 1024)

        ElseIf FileSize < 1073741824 Then
            Return String.Format("{0:N2} MB", FileSize / 1048576)

        ElseIf FileSize >= 1073741824 Then
            Return String.Format("{0:N2} GB", FileSize / 1073741824)

        End If
    End Function

    '------------------------------------------------------------ 
    ' EventHandler 
    '------------------------------------------------------------ 
    Private Sub myEvents_JobTransferred(ByVal sender As Object, ByVal e As WinBITS.BITS.JobEventArgs) Handles myEvents.JobTransferred
        ' The name is left for the next timer tick, which shows the notice through JobComplete.
        JobFinishedName = e.JobName
        'Complete job
        If frmOptions.GlobalForm.chkBoxAutoComplete.Checked Then
            ' The details dialog is closed when it shows this job, matched by the creation-time
            ' text that ShowDetails wrote.
            If frmInfo.shown And frmInfo.txtStarted.Text = e.Job.CreationTime().ToString() Then frmInfo.Close()

            'retrieve filepaths
            Dim FileNames(e.Job.Files.Count - 1) As String
            ' File names are read before Complete, as in CompleteSelected, and get the current
            ' write time afterwards unless keep-time is on.
            Dim i As Integer
            For i = 0 To e.Job.Files.Count - 1
                FileNames(i) = e.Job.Files(i).LocalName
            Next i

            e.Job.Complete()

            If Not frmOptions.GlobalForm.chkKeepTime.Checked Then
                ChangeFileDate(FileNames)
            End If
        End If

    End Sub

    '------------------------------------------------------------ 
    ' EventHandler 
    '------------------------------------------------------------ 
    Private Sub myEvents_JobError(ByVal sender As Object, ByVal e As WinBITS.BITS.JobErrorEventArgs) Handles myEvents.JobError
        ' With retry on, a failed job is suspended, renamed with its next retry number and
        ' resumed, until the number reaches the limit in txtTimes. At the limit the job is left as
        ' it is.
        If frmOptions.GlobalForm.chkRetry.Checked Then
            Dim st As String = e.Job.DisplayName
            Dim Retries As Integer

            ' The retry count lives only in the job's display name, as "Name Retry N", so it
            ' survives a restart. Example: "Backup Retry 2" gives Retries 2, and removing 7 + 1
            ' characters leaves "Backup".
            If InStr(st, "Retry") > 0 Then
                Retries = CInt(Mid$(st, InStr(st, "Retry") + 6))
                st = Mid$(st, 1, Len(st) - (7 + Len(CStr(Retries))))
            End If

            ' First-error example: "Backup" has no "Retry", so Retries is 0 and the name becomes
            ' "Backup Retry 1". With a limit of 3, "Backup Retry 3" is not retried again.
            If Retries >= CInt(frmOptions.GlobalForm.txtTimes.Text) Then Exit Sub
            Retries = Retries + 1
            st = st & " Retry " & Retries
            e.Job.Suspend()
            e.Job.DisplayName = st
            e.Job.ResumeJob()
            RefreshList()
        End If

    End Sub

    Private Sub JobList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobList.SelectedIndexChanged

    End Sub
End Class
