' The program starts, frmDocument's menus open their forms, help starts its viewer.
Imports System.Diagnostics
Imports CalviMex

Public Class StartTests

    <Fact>
    Public Sub ProgramStartsAsMyApplicationSetsItUp()
        ' Starts the built program as a separate mono process, so its startup runs as it does for
        ' a user, not inside the test runner.
        Dim exe = GetType(frmDocument).Assembly.Location
        Dim psi As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True}
        Using p = Process.Start(psi)
            ' Still running after 8 seconds counts as a successful start, so the test passes only
            ' when WaitForExit times out; the process is then killed.
            Dim exited = p.WaitForExit(8000)
            If Not exited Then p.Kill()
            ' Standard error is read only when the process exited, so the failure message carries
            ' its output and a running process is never waited on.
            Assert.False(exited, "CalviMex ended at start: " & If(exited, p.StandardError.ReadToEnd(), ""))
        End Using
    End Sub

    <Fact>
    Public Sub FrmDocumentLoadsWithMenusAndToolbar()
        Dim f = Doc()
        Assert.True(f.Visible)
        Assert.StartsWith("CalviMex", f.Text)
        ' The lower bounds on the menu and toolbar item counts catch a form whose designer part
        ' did not build its menus.
        Assert.True(f.MainMenu1.Visible AndAlso f.MainMenu1.Items.Count >= 8)
        Assert.True(f.tbToolBar.Visible AndAlso f.tbToolBar.Items.Count > 10)
        ' Loading frmDocument is expected to create the CalviMex folder under My Documents.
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
        ' A click may raise a message box before or instead of the form; CloseDialogs closes it so
        ' the click returns, and Pump lets the new form show.
        CloseDialogs(Sub() Menu(item).PerformClick())
        Pump()
        Dim opened = OpenForm(form)
        Assert.NotNull(opened)
        Assert.True(opened.Visible)
        Done(opened)
    End Sub

    ''' <summary>The help viewers this process started that are running now: pid and command line.</summary>
    Private Shared Function Viewers() As Dictionary(Of Integer, String)
        Dim found As New Dictionary(Of Integer, String)
        ' Only numeric /proc entries are processes; a process can exit between listing and
        ' reading, hence the IOException catch.
        For Each d In Directory.GetDirectories("/proc").Where(Function(x) IsNumeric(Path.GetFileName(x)))
            Try
                ' cmdline separates arguments with NUL, so replacing them gives a trailing space;
                ' "hh.exe " then matches hh.exe as a whole argument.
                Dim line = File.ReadAllText(d & "/cmdline").Replace(vbNullChar, " ")
                ' The fourth space-separated field of /proc/pid/stat is the parent pid, so only
                ' viewers started directly by this test process are kept.
                If line.Contains("hh.exe ") AndAlso File.ReadAllText(d & "/stat").Split(" "c)(3) = CStr(Process.GetCurrentProcess().Id) Then found(CInt(Path.GetFileName(d))) = line
            Catch ex As IOException
            End Try
        Next
        Return found
    End Function

    <Fact>
    Public Sub F1AndAToolFormsHelpStartTheViewerAndCalviMexGoesOn()
        ' Viewers already running are remembered so that only those this test starts are counted.
        Dim was = Environment.CurrentDirectory, before = Viewers().Keys
        ' Started from its folder, as the README says (where the build put hh.exe, beside CalviMex.exe).
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(frmDocument).Assembly.Location)
        ' Two help requests, from the main menu and from the tool form's button; any dialog either
        ' raises lands in seen.
        Dim seen = CloseDialogs(Sub()
                                    Doc().mnuHuongdansudung.PerformClick()
                                    Doc().mnuBsdcpt.PerformClick()
                                    Pump()
                                    CType(OpenForm("frmBsdcpt"), frmBsdcpt).tbHelp.PerformClick()
                                End Sub)
        ' The working directory is restored before the assertions so that a failure does not leave
        ' it changed for other tests.
        Environment.CurrentDirectory = was
        Done(OpenForm("frmBsdcpt"))
        ' The wait gives the viewers time to appear in /proc.
        Threading.Thread.Sleep(1500)
        Dim started = Viewers().Where(Function(v) Not before.Contains(v.Key)).ToList()
        ' The viewers are killed before the assertions so that a failing test still leaves none
        ' running.
        For Each v In started : Process.GetProcessById(v.Key).Kill() : Next
        Assert.Empty(seen)
        Assert.True(Doc().Visible)
        ' Both viewers still up (showing their answer), each given help.chm of the program's folder (the runner's, here).
        Dim dir = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location)
        Assert.Equal(2, started.Count)
        ' The pattern is the escaped folder, one optional separator, then help.chm with the
        ' trailing space left by the final NUL, anchored at the end.
        Assert.All(started, Sub(v) Assert.Matches(Text.RegularExpressions.Regex.Escape(dir) & ".?help\.chm $", v.Value))
    End Sub

End Class
