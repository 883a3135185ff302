' Asks the user to pick a file format. Each button writes its choice, "RichTextFormat" or "Text",
' into the shared FormatFile variable and then closes the dialog, so callers read that variable
' after the dialog returns. Focus entering a button makes its caption bold, and leaving restores
' it.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmFormatFile

	Private Sub cmdRTF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRTF.Click
		' The value is set before Close.
		FormatFile = "RichTextFormat"
		Me.Close()
	End Sub
	
	Private Sub cmdRTF_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRTF.Enter
		' FontChangeBold returns a new font, so its result has to be assigned back to the button.
		cmdRTF.Font = VB6.FontChangeBold(cmdRTF.Font, True)
	End Sub
	
	Private Sub cmdRTF_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRTF.Leave
		cmdRTF.Font = VB6.FontChangeBold(cmdRTF.Font, False)
	End Sub
	
	Private Sub cmdText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdText.Click
		FormatFile = "Text"
		Me.Close()
	End Sub
	
	Private Sub cmdText_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdText.Enter
		cmdText.Font = VB6.FontChangeBold(cmdText.Font, True)
	End Sub
	
	Private Sub cmdText_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdText.Leave
		cmdText.Font = VB6.FontChangeBold(cmdText.Font, False)
	End Sub

    Private Sub frmFormatFile_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close disposes the dialog, including the closes triggered by either button.
        Me.Dispose()
    End Sub
End Class
