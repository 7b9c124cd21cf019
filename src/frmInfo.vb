''' <summary>
''' Shows a file list whose right-click menu copies the first selected item's text to the clipboard;
''' closing the form resets the public shown flag.
''' </summary>
Public Class frmInfo
    Public shown As Boolean
    Public JobID As Integer

    Private Sub frmInfo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        shown = False
    End Sub

    Private Sub FileList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FileList.MouseUp
        ' The menu opens only with a selection, which MenuItem1_Click relies on when it reads
        ' SelectedItems(0) without checking.
        If FileList.SelectedItems.Count > 0 Then
            If e.Button = MouseButtons.Right Then
                ' The mouse coordinates are relative to the list, which is the control the menu is
                ' shown on.
                ContextMenu1.Show(CType(sender, ListView), New Point(e.X, e.Y))
            End If
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim index As Integer
        index = FileList.SelectedItems(0).Index
        Clipboard.SetDataObject(FileList.Items(index).Text)
    End Sub

    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
