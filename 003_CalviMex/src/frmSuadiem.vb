''' <summary>
''' Edit point (LENH 6 in frmDrawing): shows the picked point's text and plan position and lets
''' the user type its new height. The caller reads txtZ back after ShowDialog, so closing without
''' OK puts back the height the dialog was shown with.
''' </summary>
Public Class frmSuadiem
    Dim zCu As String

    Private Sub frmSuadiem_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then zCu = txtZ.Text
    End Sub

    Private Sub frmSuadiem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then txtZ.Text = zCu
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
