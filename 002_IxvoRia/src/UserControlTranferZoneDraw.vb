''' <summary>
''' Sets default text on four combo boxes when the user control's Load event fires.
''' </summary>
Public Class UserControlTranferZoneDraw

    Private Sub UserControlTranferZoneDraw_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These values are preselected; user changes afterwards are kept.
        cboHecu.Text = "WGS84 (XY)"
        cboHemoi.Text = "VN2000 (XY)"
        CboMuichieucu.Text = "3*"
        CboMuichieumoi.Text = "6*"
    End Sub
End Class
