Public Class frmScreen

    ''' <summary>
    ''' Splash shown while frmDocument_Load runs: only the program's name and version.
    ''' </summary>
    Private Sub frmScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbTen.Text = My.Application.Info.AssemblyName
        lbVersion.Text = "Version : " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
    End Sub
End Class
