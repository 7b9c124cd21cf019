Partial Class frmOptions
#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkBoxAutoComplete As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkenabletray As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDuration As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdBrowseSound As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtSoundPath As System.Windows.Forms.TextBox
    Friend WithEvents ChkPlaySound As System.Windows.Forms.CheckBox
    Friend WithEvents chkTestSound As System.Windows.Forms.Button
    Friend WithEvents chkMinimize As System.Windows.Forms.CheckBox
    Friend WithEvents chkClose As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkStartMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddNewTop As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKeepTime As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents chkCheckClipb As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllFileTypes As System.Windows.Forms.CheckBox
    Friend WithEvents lstEndings As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAddnewFile As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveSelectedFile As System.Windows.Forms.Button
    Friend WithEvents chkRetry As System.Windows.Forms.CheckBox
    Friend WithEvents txtTimes As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkBoxAutoComplete = New System.Windows.Forms.CheckBox
        Me.chkClose = New System.Windows.Forms.CheckBox
        Me.chkMinimize = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdBrowseSound = New System.Windows.Forms.Button
        Me.txtSoundPath = New System.Windows.Forms.TextBox
        Me.ChkPlaySound = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDuration = New System.Windows.Forms.TextBox
        Me.chkenabletray = New System.Windows.Forms.CheckBox
        Me.chkTestSound = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkAddNewTop = New System.Windows.Forms.CheckBox
        Me.chkStartMinimized = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmdRemoveSelectedFile = New System.Windows.Forms.Button
        Me.cmdAddnewFile = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstEndings = New System.Windows.Forms.ListBox
        Me.chkAllFileTypes = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkCheckClipb = New System.Windows.Forms.CheckBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkKeepTime = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.chkRetry = New System.Windows.Forms.CheckBox
        Me.txtTimes = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkBoxAutoComplete
        '
        Me.chkBoxAutoComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBoxAutoComplete.Location = New System.Drawing.Point(8, 16)
        Me.chkBoxAutoComplete.Name = "chkBoxAutoComplete"
        Me.chkBoxAutoComplete.Size = New System.Drawing.Size(224, 16)
        Me.chkBoxAutoComplete.TabIndex = 0
        Me.chkBoxAutoComplete.Text = "auto-complete Jobs"
        '
        'chkClose
        '
        Me.chkClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkClose.Location = New System.Drawing.Point(8, 40)
        Me.chkClose.Name = "chkClose"
        Me.chkClose.Size = New System.Drawing.Size(136, 16)
        Me.chkClose.TabIndex = 4
        Me.chkClose.Text = "close to system tray"
        '
        'chkMinimize
        '
        Me.chkMinimize.Checked = True
        Me.chkMinimize.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMinimize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMinimize.Location = New System.Drawing.Point(8, 16)
        Me.chkMinimize.Name = "chkMinimize"
        Me.chkMinimize.Size = New System.Drawing.Size(136, 16)
        Me.chkMinimize.TabIndex = 3
        Me.chkMinimize.Text = "minimize to system tray"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdBrowseSound)
        Me.GroupBox2.Controls.Add(Me.txtSoundPath)
        Me.GroupBox2.Controls.Add(Me.ChkPlaySound)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDuration)
        Me.GroupBox2.Controls.Add(Me.chkenabletray)
        Me.GroupBox2.Controls.Add(Me.chkTestSound)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 168)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "On-complete notification"
        '
        'cmdBrowseSound
        '
        Me.cmdBrowseSound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowseSound.Location = New System.Drawing.Point(208, 128)
        Me.cmdBrowseSound.Name = "cmdBrowseSound"
        Me.cmdBrowseSound.Size = New System.Drawing.Size(64, 24)
        Me.cmdBrowseSound.TabIndex = 5
        Me.cmdBrowseSound.Text = "browse"
        '
        'txtSoundPath
        '
        Me.txtSoundPath.Location = New System.Drawing.Point(8, 104)
        Me.txtSoundPath.Name = "txtSoundPath"
        Me.txtSoundPath.ReadOnly = True
        Me.txtSoundPath.Size = New System.Drawing.Size(264, 20)
        Me.txtSoundPath.TabIndex = 4
        Me.txtSoundPath.Text = "C:\WINDOWS\Media\notify.wav"
        '
        'ChkPlaySound
        '
        Me.ChkPlaySound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChkPlaySound.Location = New System.Drawing.Point(8, 80)
        Me.ChkPlaySound.Name = "ChkPlaySound"
        Me.ChkPlaySound.Size = New System.Drawing.Size(80, 16)
        Me.ChkPlaySound.TabIndex = 3
        Me.ChkPlaySound.Text = "play sound"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Duration (ms):"
        '
        'txtDuration
        '
        Me.txtDuration.Location = New System.Drawing.Point(88, 40)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(48, 20)
        Me.txtDuration.TabIndex = 1
        Me.txtDuration.Text = "3000"
        Me.txtDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkenabletray
        '
        Me.chkenabletray.Checked = True
        Me.chkenabletray.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkenabletray.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkenabletray.Location = New System.Drawing.Point(8, 16)
        Me.chkenabletray.Name = "chkenabletray"
        Me.chkenabletray.Size = New System.Drawing.Size(144, 16)
        Me.chkenabletray.TabIndex = 0
        Me.chkenabletray.Text = "enable tray notification"
        '
        'chkTestSound
        '
        Me.chkTestSound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTestSound.Location = New System.Drawing.Point(8, 136)
        Me.chkTestSound.Name = "chkTestSound"
        Me.chkTestSound.Size = New System.Drawing.Size(80, 16)
        Me.chkTestSound.TabIndex = 6
        Me.chkTestSound.Text = "Test!"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(104, 248)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 24)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "OK"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdBrowse)
        Me.GroupBox3.Controls.Add(Me.txtPath)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 80)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Standard save path"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowse.Location = New System.Drawing.Point(208, 48)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(64, 24)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.Text = "browse"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(8, 24)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(264, 20)
        Me.txtPath.TabIndex = 0
        Me.txtPath.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(312, 232)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(304, 206)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General Options"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkAddNewTop)
        Me.GroupBox5.Controls.Add(Me.chkStartMinimized)
        Me.GroupBox5.Controls.Add(Me.chkMinimize)
        Me.GroupBox5.Controls.Add(Me.chkClose)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 88)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(272, 112)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Window Options"
        '
        'chkAddNewTop
        '
        Me.chkAddNewTop.Checked = True
        Me.chkAddNewTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddNewTop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAddNewTop.Location = New System.Drawing.Point(8, 88)
        Me.chkAddNewTop.Name = "chkAddNewTop"
        Me.chkAddNewTop.Size = New System.Drawing.Size(208, 16)
        Me.chkAddNewTop.TabIndex = 6
        Me.chkAddNewTop.Text = "hold ""Add new Job"" window on top"
        '
        'chkStartMinimized
        '
        Me.chkStartMinimized.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkStartMinimized.Location = New System.Drawing.Point(8, 64)
        Me.chkStartMinimized.Name = "chkStartMinimized"
        Me.chkStartMinimized.Size = New System.Drawing.Size(136, 16)
        Me.chkStartMinimized.TabIndex = 5
        Me.chkStartMinimized.Text = "start minimized"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtTimes)
        Me.GroupBox4.Controls.Add(Me.chkRetry)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.chkBoxAutoComplete)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 64)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Job Options"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(128, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 16)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "?"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(304, 206)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "URL Catching"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdRemoveSelectedFile)
        Me.GroupBox7.Controls.Add(Me.cmdAddnewFile)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.lstEndings)
        Me.GroupBox7.Controls.Add(Me.chkAllFileTypes)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(264, 120)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "File Types"
        '
        'cmdRemoveSelectedFile
        '
        Me.cmdRemoveSelectedFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemoveSelectedFile.Location = New System.Drawing.Point(8, 88)
        Me.cmdRemoveSelectedFile.Name = "cmdRemoveSelectedFile"
        Me.cmdRemoveSelectedFile.Size = New System.Drawing.Size(120, 24)
        Me.cmdRemoveSelectedFile.TabIndex = 4
        Me.cmdRemoveSelectedFile.Text = "remove selected"
        '
        'cmdAddnewFile
        '
        Me.cmdAddnewFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddnewFile.Location = New System.Drawing.Point(8, 56)
        Me.cmdAddnewFile.Name = "cmdAddnewFile"
        Me.cmdAddnewFile.Size = New System.Drawing.Size(120, 24)
        Me.cmdAddnewFile.TabIndex = 3
        Me.cmdAddnewFile.Text = "Add new File Type"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(152, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Endings"
        '
        'lstEndings
        '
        Me.lstEndings.Items.AddRange(New Object() {".exe", ".rar", ".zip"})
        Me.lstEndings.Location = New System.Drawing.Point(152, 32)
        Me.lstEndings.Name = "lstEndings"
        Me.lstEndings.Size = New System.Drawing.Size(104, 82)
        Me.lstEndings.Sorted = True
        Me.lstEndings.TabIndex = 1
        '
        'chkAllFileTypes
        '
        Me.chkAllFileTypes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllFileTypes.Location = New System.Drawing.Point(8, 16)
        Me.chkAllFileTypes.Name = "chkAllFileTypes"
        Me.chkAllFileTypes.Size = New System.Drawing.Size(128, 16)
        Me.chkAllFileTypes.TabIndex = 0
        Me.chkAllFileTypes.Text = "Catch all File Types"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkCheckClipb)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(280, 40)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Enable URL Catching"
        '
        'chkCheckClipb
        '
        Me.chkCheckClipb.Checked = True
        Me.chkCheckClipb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCheckClipb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCheckClipb.Location = New System.Drawing.Point(8, 16)
        Me.chkCheckClipb.Name = "chkCheckClipb"
        Me.chkCheckClipb.Size = New System.Drawing.Size(152, 16)
        Me.chkCheckClipb.TabIndex = 2
        Me.chkCheckClipb.Text = "catch URLs from clipboard"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(304, 206)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "File Options"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkKeepTime)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 40)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File Options"
        '
        'chkKeepTime
        '
        Me.chkKeepTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkKeepTime.Location = New System.Drawing.Point(8, 16)
        Me.chkKeepTime.Name = "chkKeepTime"
        Me.chkKeepTime.Size = New System.Drawing.Size(232, 16)
        Me.chkKeepTime.TabIndex = 0
        Me.chkKeepTime.Text = "Keep server file time on downloaded files"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(304, 206)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Notifications"
        '
        'chkRetry
        '
        Me.chkRetry.Checked = True
        Me.chkRetry.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRetry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRetry.Location = New System.Drawing.Point(8, 40)
        Me.chkRetry.Name = "chkRetry"
        Me.chkRetry.Size = New System.Drawing.Size(128, 16)
        Me.chkRetry.TabIndex = 3
        Me.chkRetry.Text = "retry erroneous Jobs"
        '
        'txtTimes
        '
        Me.txtTimes.Location = New System.Drawing.Point(128, 38)
        Me.txtTimes.MaxLength = 2
        Me.txtTimes.Name = "txtTimes"
        Me.txtTimes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtTimes.Size = New System.Drawing.Size(24, 20)
        Me.txtTimes.TabIndex = 4
        Me.txtTimes.Text = "5"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(160, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "times"
        '
        'frmOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(330, 277)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
