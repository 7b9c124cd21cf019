Partial Public Class frmAddNew
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DLList As System.Windows.Forms.ListView
    Friend WithEvents cmdAddJob As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdAddURL As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PWList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadioPath As System.Windows.Forms.RadioButton
    Friend WithEvents RadioSelect As System.Windows.Forms.RadioButton
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents DragDropTimer As System.Windows.Forms.Timer
    Friend WithEvents cmdLoadFile As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ComboPrio As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAddNew))
        Me.txtName = New System.Windows.Forms.TextBox
        Me.DLList = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.cmdAddJob = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmdAddURL = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.PWList = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.RadioPath = New System.Windows.Forms.RadioButton
        Me.RadioSelect = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.DragDropTimer = New System.Windows.Forms.Timer(Me.components)
        Me.cmdLoadFile = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboPrio = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(80, 14)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(88, 20)
        Me.txtName.TabIndex = 0
        Me.txtName.Text = "YourJob"
        '
        'DLList
        '
        Me.DLList.AllowDrop = True
        Me.DLList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.DLList.Location = New System.Drawing.Point(8, 136)
        Me.DLList.MultiSelect = False
        Me.DLList.Name = "DLList"
        Me.DLList.Size = New System.Drawing.Size(464, 112)
        Me.DLList.TabIndex = 2
        Me.DLList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "URL"
        Me.ColumnHeader1.Width = 206
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Local Path"
        Me.ColumnHeader2.Width = 213
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "U/P"
        Me.ColumnHeader3.Width = 40
        '
        'cmdAddJob
        '
        Me.cmdAddJob.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddJob.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddJob.Location = New System.Drawing.Point(280, 256)
        Me.cmdAddJob.Name = "cmdAddJob"
        Me.cmdAddJob.Size = New System.Drawing.Size(184, 24)
        Me.cmdAddJob.TabIndex = 4
        Me.cmdAddJob.Text = "Add this Job"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Job Name:"
        '
        'CheckBox1
        '
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Location = New System.Drawing.Point(336, 16)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(136, 24)
        Me.CheckBox1.TabIndex = 9
        Me.CheckBox1.Text = "Start Job immediately"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "remove URL"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "change local path"
        '
        'cmdAddURL
        '
        Me.cmdAddURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddURL.Location = New System.Drawing.Point(8, 256)
        Me.cmdAddURL.Name = "cmdAddURL"
        Me.cmdAddURL.Size = New System.Drawing.Size(120, 24)
        Me.cmdAddURL.TabIndex = 10
        Me.cmdAddURL.Text = "Add URL to Job"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "File List (drag/drop your URLs here!)"
        '
        'PWList
        '
        Me.PWList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
        Me.PWList.Location = New System.Drawing.Point(416, 144)
        Me.PWList.Name = "PWList"
        Me.PWList.Size = New System.Drawing.Size(176, 48)
        Me.PWList.TabIndex = 12
        Me.PWList.View = System.Windows.Forms.View.Details
        Me.PWList.Visible = False
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Username"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Password"
        '
        'cmdRemove
        '
        Me.cmdRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdRemove.Location = New System.Drawing.Point(144, 256)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(120, 24)
        Me.cmdRemove.TabIndex = 13
        Me.cmdRemove.Text = "remove selected URL"
        '
        'RadioPath
        '
        Me.RadioPath.Checked = True
        Me.RadioPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioPath.Location = New System.Drawing.Point(8, 16)
        Me.RadioPath.Name = "RadioPath"
        Me.RadioPath.Size = New System.Drawing.Size(160, 16)
        Me.RadioPath.TabIndex = 14
        Me.RadioPath.TabStop = True
        Me.RadioPath.Text = "Save all Files to one Directory"
        '
        'RadioSelect
        '
        Me.RadioSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RadioSelect.Location = New System.Drawing.Point(184, 16)
        Me.RadioSelect.Name = "RadioSelect"
        Me.RadioSelect.Size = New System.Drawing.Size(176, 16)
        Me.RadioSelect.TabIndex = 15
        Me.RadioSelect.Text = "Select Location for each URL"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdBrowse)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPath)
        Me.GroupBox1.Controls.Add(Me.RadioPath)
        Me.GroupBox1.Controls.Add(Me.RadioSelect)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 64)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Save as"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowse.Location = New System.Drawing.Point(384, 40)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(64, 16)
        Me.cmdBrowse.TabIndex = 18
        Me.cmdBrowse.Text = "browse"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Path:"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(48, 37)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.ReadOnly = True
        Me.txtPath.Size = New System.Drawing.Size(328, 20)
        Me.txtPath.TabIndex = 16
        Me.txtPath.Text = "C:\"
        '
        'DragDropTimer
        '
        Me.DragDropTimer.Enabled = True
        '
        'cmdLoadFile
        '
        Me.cmdLoadFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdLoadFile.Location = New System.Drawing.Point(352, 112)
        Me.cmdLoadFile.Name = "cmdLoadFile"
        Me.cmdLoadFile.Size = New System.Drawing.Size(112, 18)
        Me.cmdLoadFile.TabIndex = 17
        Me.cmdLoadFile.Text = "load URLs from file..."
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "*"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(184, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Priority:"
        '
        'ComboPrio
        '
        Me.ComboPrio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPrio.Items.AddRange(New Object() {"Foreground", "High", "Normal", "Low"})
        Me.ComboPrio.Location = New System.Drawing.Point(232, 14)
        Me.ComboPrio.Name = "ComboPrio"
        Me.ComboPrio.Size = New System.Drawing.Size(80, 21)
        Me.ComboPrio.TabIndex = 19
        '
        'frmAddNew
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 288)
        Me.Controls.Add(Me.ComboPrio)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdLoadFile)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.PWList)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdAddURL)
        Me.Controls.Add(Me.cmdAddJob)
        Me.Controls.Add(Me.DLList)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add new Job"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
