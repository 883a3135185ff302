''' <summary>
''' Dialog that asks for one survey point; OK leaves it in res.
''' </summary>
Public Class PromptWindow
    Public res As PointSurvey

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        res = New PointSurvey(txtName.Text.Trim(), txtN.Text.Trim(), txtE.Text.Trim(), txtH.Text.Trim(), txtCode.Text.Trim())
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
