Public Class frmAddURL

    ''' <summary>
    ''' True when the Add dialog picks a local file for each URL ("select").
    ''' </summary>
    Private SelectMode As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub Set_Select(ByVal SelectFile As Boolean)
        SelectMode = SelectFile
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        txtUsername.Enabled = CheckBox1.Checked
        txtPassword.Enabled = CheckBox1.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' In select mode the save dialog picks the local file, named after the last part of the URL;
        ' without a chosen file the dialog stays open.
        If SelectMode Then
            SaveFileDialog1.FileName = Mid(txtURL.Text, InStrRev(txtURL.Text, "/") + 1)
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
