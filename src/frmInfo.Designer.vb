Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents gfgf As System.Windows.Forms.GroupBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtJobName As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtStarted As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFiles As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTransferred As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtSize As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPercent As System.Windows.Forms.Label
    Friend WithEvents txtPrio As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtFiles = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtStarted = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtJobName = New System.Windows.Forms.Label()
        Me.txtPrio = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.gfgf = New System.Windows.Forms.GroupBox()
        Me.FileList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPercent = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtTransferred = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtSize = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.gfgf.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Job Name:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtFiles)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtUsername)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtStarted)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtJobName)
        Me.GroupBox1.Controls.Add(Me.txtPrio)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 96)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Job Information"
        '
        'txtFiles
        '
        Me.txtFiles.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtFiles.Location = New System.Drawing.Point(256, 72)
        Me.txtFiles.Name = "txtFiles"
        Me.txtFiles.Size = New System.Drawing.Size(68, 16)
        Me.txtFiles.TabIndex = 25
        Me.txtFiles.Text = "High"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label16.Location = New System.Drawing.Point(258, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(68, 16)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "High"
        '
        'txtUsername
        '
        Me.txtUsername.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtUsername.Location = New System.Drawing.Point(256, 48)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(112, 16)
        Me.txtUsername.TabIndex = 23
        Me.txtUsername.Text = "High"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label15.Location = New System.Drawing.Point(258, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(112, 16)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "High"
        '
        'txtState
        '
        Me.txtState.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtState.Location = New System.Drawing.Point(256, 24)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(112, 16)
        Me.txtState.TabIndex = 21
        Me.txtState.Text = "High"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label14.Location = New System.Drawing.Point(258, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 16)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "High"
        '
        'txtStarted
        '
        Me.txtStarted.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtStarted.Location = New System.Drawing.Point(80, 48)
        Me.txtStarted.Name = "txtStarted"
        Me.txtStarted.Size = New System.Drawing.Size(112, 16)
        Me.txtStarted.TabIndex = 17
        Me.txtStarted.Text = "High"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label12.Location = New System.Drawing.Point(82, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 16)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "High"
        '
        'txtJobName
        '
        Me.txtJobName.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtJobName.Location = New System.Drawing.Point(80, 24)
        Me.txtJobName.Name = "txtJobName"
        Me.txtJobName.Size = New System.Drawing.Size(112, 16)
        Me.txtJobName.TabIndex = 15
        Me.txtJobName.Text = "High"
        '
        'txtPrio
        '
        Me.txtPrio.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtPrio.Location = New System.Drawing.Point(80, 72)
        Me.txtPrio.Name = "txtPrio"
        Me.txtPrio.Size = New System.Drawing.Size(68, 16)
        Me.txtPrio.TabIndex = 13
        Me.txtPrio.Text = "High"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(32, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Priority:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(212, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Owner:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(221, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Files:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Job Started:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(200, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Job State:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label9.Location = New System.Drawing.Point(82, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "High"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label10.Location = New System.Drawing.Point(82, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 16)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "High"
        '
        'gfgf
        '
        Me.gfgf.Controls.Add(Me.FileList)
        Me.gfgf.Location = New System.Drawing.Point(8, 192)
        Me.gfgf.Name = "gfgf"
        Me.gfgf.Size = New System.Drawing.Size(384, 144)
        Me.gfgf.TabIndex = 3
        Me.gfgf.TabStop = False
        Me.gfgf.Text = "Job Files"
        '
        'FileList
        '
        Me.FileList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.FileList.Location = New System.Drawing.Point(8, 16)
        Me.FileList.MultiSelect = False
        Me.FileList.Name = "FileList"
        Me.FileList.Size = New System.Drawing.Size(368, 120)
        Me.FileList.TabIndex = 0
        Me.FileList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "URL"
        Me.ColumnHeader1.Width = 212
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Local Path"
        Me.ColumnHeader2.Width = 239
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPercent)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ProgressBar1)
        Me.GroupBox2.Controls.Add(Me.txtTransferred)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.txtSize)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(384, 72)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Transfer State"
        '
        'txtPercent
        '
        Me.txtPercent.Location = New System.Drawing.Point(328, 48)
        Me.txtPercent.Name = "txtPercent"
        Me.txtPercent.Size = New System.Drawing.Size(48, 16)
        Me.txtPercent.TabIndex = 38
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Progress:"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(72, 48)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(256, 16)
        Me.ProgressBar1.TabIndex = 36
        '
        'txtTransferred
        '
        Me.txtTransferred.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtTransferred.Location = New System.Drawing.Point(255, 23)
        Me.txtTransferred.Name = "txtTransferred"
        Me.txtTransferred.Size = New System.Drawing.Size(112, 16)
        Me.txtTransferred.TabIndex = 34
        Me.txtTransferred.Text = "High"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label19.Location = New System.Drawing.Point(257, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(112, 16)
        Me.Label19.TabIndex = 35
        Me.Label19.Text = "High"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(183, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Transferred:"
        '
        'txtSize
        '
        Me.txtSize.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtSize.Location = New System.Drawing.Point(55, 23)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(112, 16)
        Me.txtSize.TabIndex = 31
        Me.txtSize.Text = "High"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Label22.Location = New System.Drawing.Point(57, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(112, 16)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "High"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(15, 23)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(48, 16)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "Size:"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "copy URL to clipboard"
        '
        'frmInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(402, 344)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gfgf)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmInfo"
        Me.GroupBox1.ResumeLayout(False)
        Me.gfgf.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
