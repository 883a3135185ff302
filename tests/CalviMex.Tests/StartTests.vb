' Issue "CalviMex builds and starts": the program starts, and frmDocument's menus open their forms.
Imports System.Diagnostics
Imports CalviMex

Public Class StartTests

    <Fact>
    Public Sub ProgramStartsAsMyApplicationSetsItUp()
        Dim exe = GetType(frmDocument).Assembly.Location
        Dim psi As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True}
        Using p = Process.Start(psi)
            Dim exited = p.WaitForExit(8000)
            If Not exited Then p.Kill()
            Assert.False(exited, "CalviMex ended at start: " & If(exited, p.StandardError.ReadToEnd(), ""))
        End Using
    End Sub

    <Fact>
    Public Sub FrmDocumentLoadsWithMenusAndToolbar()
        Dim f = Doc()
        Assert.True(f.Visible)
        Assert.StartsWith("CalviMex", f.Text)
        Assert.True(f.MainMenu1.Visible AndAlso f.MainMenu1.Items.Count >= 8)
        Assert.True(f.tbToolBar.Visible AndAlso f.tbToolBar.Items.Count > 10)
        Assert.True(Directory.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex")))
    End Sub

    <Theory>
    <InlineData("mnuUtdcpt", "frmUtdcpt")>
    <InlineData("mnuBsdcpt", "frmBsdcpt")>
    <InlineData("mnuUtdctd", "frmUtdctd")>
    <InlineData("mnuBsdctd", "frmBsdctd")>
    <InlineData("mnuUtmbpt", "frmUtmbpt")>
    <InlineData("mnuBsmbpt", "frmBsmbpt")>
    <InlineData("mnuUtmbtd", "frmUtmbtd")>
    <InlineData("mnuBsmbtd", "frmBsmbtd")>
    <InlineData("mnuBientapGPS", "frmBientapGPS")>
    <InlineData("mnuMakeGPS", "frmMakeGPS")>
    <InlineData("mnuSodoTC", "frmSDTC")>
    <InlineData("mnuSodoMB", "frmSDMB")>
    <InlineData("mnuFFFL", "frmFFFL")>
    <InlineData("mnuDanhgia_doondinh_moclun", "frmCDDung")>
    <InlineData("mnuBSLun", "frmBsdcpt")>
    <InlineData("mnuVeBieudolun", "frmBieudoLun")>
    <InlineData("mnuDanhgia_doondinh_mocCDngang", "frmCDNgang")>
    <InlineData("mnuBSQTCDN", "frmBsmbpt")>
    <InlineData("mnuTinhcacthongso_chuyendichngan", "frmCDTheoHuong")>
    <InlineData("mnuChuyendoiXY", "frmCDXY")>
    <InlineData("mnuChuyendoiXYZ", "frmCDXYZ")>
    <InlineData("mnuChuyendoiBLXY", "frmCDBLXY")>
    <InlineData("mnuChuyendoiBLHXYZ", "frmCDBLHXYZ")>
    <InlineData("mnuCDWGS84VN2000", "frmCDWGS84VN2000")>
    <InlineData("mnuChuyenXYgiuacacmuichieu", "frmCDMuichieu")>
    <InlineData("mnuGoogleMaps", "frmGoogleMaps")>
    <InlineData("mnuViewGoogleMaps", "frmGoogleMaps")>
    <InlineData("mnuDrawing", "frmDrawing")>
    <InlineData("mnuDraw", "frmDrawing")>
    <InlineData("mnuChuyendoiCot", "frmBangTinh")>
    <InlineData("mnuTrutsolieu", "frmTrutsl")>
    <InlineData("mnuChitiet", "frmChitiet")>
    <InlineData("mnuPhundiem", "frmRaidiem")>
    <InlineData("mnuCalviMexforCAD", "frmRegisterAutocad")>
    <InlineData("mnuTimkiem", "frmFind")>
    <InlineData("mnuTimvaThay", "frmReplace")>
    <InlineData("ToolStripButton1", "frmHardware")>
    Public Sub MenuItemOpensItsForm(ByVal item As String, ByVal form As String)
        Dim f = Doc()
        Dim menu = CType(f.GetType().GetProperty(item, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(f), ToolStripItem)
        CloseDialogs(Sub() menu.PerformClick())
        Pump()
        Dim opened = OpenForm(form)
        Assert.NotNull(opened)
        Assert.True(opened.Visible)
        Done(opened)
    End Sub

End Class
