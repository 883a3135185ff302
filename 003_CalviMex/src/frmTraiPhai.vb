''' <summary>
''' Records a two-way choice: CmdTrai stores 1 and CmdPhai stores 2 in TraiPhai, then each closes
''' the form, and the closing handler disposes it, so each instance is used once.
''' </summary>
Friend Class frmTraiPhai
    Inherits System.Windows.Forms.Form
    Private Sub CmdPhai_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPhai.Click
        TraiPhai = 2
        Me.Close()
    End Sub
    Private Sub CmdTrai_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdTrai.Click
        TraiPhai = 1
        Me.Close()
    End Sub

    Private Sub frmTraiPhai_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
End Class
