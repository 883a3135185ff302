' Pre-analysis and adjustment of levelling networks,
' route misclosure checks, and the trial limit, run through the forms as frmDocument's menus open them.
Imports CalviMex

Public Class LevellingTests

    ' Known A1 = 10, A2 = 12. Route A1-P1-P2-A2 sums 2.002 m over 3.5 km (Wh = +2.0 mm), route
    ' A1-P2-A2 sums 2.001 m over 3.1 km (Wh = +1.0 mm). Least squares by hand: P1 = 10.5113,
    ' P2 = 11.2449, mo = 0.76.
    Private Const DC As String = "Luoi, DC|2 4|A1 10.000|A2 12.000|A1 P1 0.512 1.2|P1 P2 0.734 0.8|P2 A2 0.756 1.5|A1 P2 1.245 1.6|A1 P1 P2 A2|A1 P2 A2|"

    ''' <summary>Opens a form through its frmDocument menu item.</summary>
    Private Shared Function Open(Of T As Form)(ByVal item As String) As T
        Return CType(ByMenu(Menu(item), GetType(T).Name), T)
    End Function

    Private Shared Function Write(ByVal text As String, ByVal ext As String) As String
        Return TempFile("levelling-tests", "net" & ext, text.TrimEnd("|"c).Split("|"c))
    End Function

    ''' <summary>Clicks a button of a form that the last run may have minimized, the editor emptied first so that only
    ''' a report this run loads can be read. The n-th dialog gets its button answers(n) clicked ("Yes", "No", "Có" =
    ''' rich text, "Không" = plain text); others are closed.</summary>
    Private Shared Function Click(ByVal f As Form, ByVal b As Button, ParamArray answers() As String) As List(Of String)
        f.WindowState = FormWindowState.Normal : Doc().rtfText.Clear() : Pump()
        Dim n = 0
        Return Answer(Sub() b.PerformClick(), Function(d)
                                                  n += 1
                                                  Return n <= answers.Length AndAlso ClickButton(d, answers(n - 1), answers(n - 1) & " định dạng")
                                              End Function)
    End Function

    Private Shared Function Report() As String
        Return Doc().rtfText.Text
    End Function

    ' frmUtdcpt: 2 new points, weights 1/n: N = [[1/4+1/3+1/4, -1/3], [-1/3, 1/3+1/5]], Q(P2) = 2.5,
    ' mH(P2) = 2·√2.5 = 3.16 mm. One new point on 2 and 4 stations: Q = 4/3, mH = 2.31 mm.
    <Theory>
    <InlineData("LuoiUT|2 4|A1|A2|A1 P1 4|P1 P2 3|P2 A2 5|P1 A2 4|", "mH(P2) = 3.16")>
    <InlineData("Mot|2 2|A1|A2|A1 P1 2|P1 A2 4|", "mH(P1) = 2.31")>
    Public Sub PreAnalysisOfDependentNetWritesKQUTDCPT(ByVal data As String, ByVal expected As String)
        Dim f = Open(Of frmUtdcpt)("mnuUtdcpt")
        TypeIn(Write(data, ".SL"), Sub() f.mnudocsolieututep.PerformClick())
        Dim seen = Click(f, f.Command1, "Yes", "Có", "No")
        Assert.Contains(seen, Function(s) s.Contains("Đã ước tính xong"))
        Assert.Contains(expected, Report())
        Assert.Contains(expected, File.ReadAllText(Path.Combine(Reports, "KQUTDCPT.KQ"), Text.Encoding.Default))
        Done(f)
    End Sub

    ' frmUtdctd with a single datum A1: P1 hangs on A1 by the 4-station line alone, so Q(P1) = 4 and
    ' mH(P1) = 2·√4 = 4.00 mm.
    <Theory>
    <InlineData("LuoiUT|1 4|A1|A1 P1 4|P1 P2 3|P2 A2 5|P1 A2 4|", "| P1       |      4.00     |")>
    <InlineData("Hai|2 4|A1|A2|A1 P1 4|P1 P2 3|P2 A2 5|P1 A2 4|", "2.Sè ®iÓm ®Þnh vÞ.: 2")>
    Public Sub PreAnalysisOfFreeNetWritesKQUTDCTD(ByVal data As String, ByVal expected As String)
        Dim f = Open(Of frmUtdctd)("mnuUtdctd")
        TypeIn(Write(data, ".SL"), Sub() f.mnudocsolieututep.PerformClick())
        Click(f, f.Command1, "Yes", "Không", "No")
        Assert.Contains(expected, Report())
        Done(f)
    End Sub

    ' The same pre-analyses while a report is held open elsewhere (as Word holds the one it was offered last time):
    ' the error is shown and the old report is neither offered nor loaded.
    <Theory>
    <InlineData("mnuUtdcpt", "KQUTDCPT.KQ", "Không", "Có lỗi ghi tệp kết quả.")>
    <InlineData("mnuUtdctd", "KQUTDCTD.doc", "Có", "KQUTDCTD.doc")>
    Public Sub ALockedPreAnalysisReportStopsTheRun(ByVal item As String, ByVal name As String, ByVal format As String, ByVal message As String)
        Dim f As Object = If(item = "mnuUtdcpt", CType(Open(Of frmUtdcpt)(item), Form), Open(Of frmUtdctd)(item))
        TypeIn(Write("LuoiUT|2 4|A1|A2|A1 P1 4|P1 P2 3|P2 A2 5|P1 A2 4|", ".SL"), Sub() f.mnudocsolieututep.PerformClick())
        File.WriteAllText(Path.Combine(Reports, name), "{\rtf1 old}")
        Dim seen As List(Of String)
        Using held As New FileStream(Path.Combine(Reports, name), FileMode.Open, FileAccess.Read, FileShare.Read)
            seen = Click(f, f.Command1, "Yes", format, "No")
        End Using
        Done(f)
        Assert.Contains(seen, Function(s) s.Contains(message))
        Assert.Equal("", Report())
    End Sub

    <Theory>
    <InlineData(True, "KẾT QUẢ BÌNH SAI LƯỚI ĐỘ CAO", "10.5113")>
    <InlineData(False, "ELEVATION NETWORK ADJUSTMENT REPORT", "10.5113")>
    Public Sub AdjustmentOfDependentNetWritesKQBSDCPTInVietnameseOrEnglish(ByVal vietnamese As Boolean, ByVal expected As String, ByVal height As String)
        Dim f = Open(Of frmBsdcpt)("mnuBsdcpt")
        Assert.Empty(TypeIn(Write(DC, ".DC"), Sub() f.tbOpenFile.PerformButtonClick()).Where(Function(s) s.Contains("định dạng")))
        f.optVi.Checked = vietnamese : f.optEn.Checked = Not vietnamese
        Click(f, f.Command1, "Có", "No")
        Assert.Contains(expected, Report())
        Assert.Contains(height, Report())
        Assert.Contains("11.2449", File.ReadAllText(Path.Combine(Reports, "KQBSDCPT.kq"), Text.Encoding.Default))
        Done(f)
    End Sub

    ' frmBsTHQTL, the copy of the same form, in English while KQBSDCPT.doc is held open elsewhere (as Word holds the
    ' report it was offered last time): the error is shown and no report is loaded or offered.
    <Fact>
    Public Sub ALockedEnglishReportStopsTheAdjustment()
        Dim f As New frmBsTHQTL()
        f.Show() : Pump()
        Assert.DoesNotContain(TypeIn(Write(DC, ".DC"), Sub() f.tbOpenFile.PerformButtonClick()), Function(s) s.Contains("định dạng"))
        f.optVi.Checked = False : f.optEn.Checked = True
        Dim seen As List(Of String)
        Using held As New FileStream(Path.Combine(Reports, "KQBSDCPT.doc"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.None)
            seen = Click(f, f.Command1, "Có", "No")
        End Using
        Done(f)
        Assert.Single(seen)
        Assert.Equal("", Report())
    End Sub

    ' A report still held open elsewhere (as Word holds the one it was offered last time) stops the job with the
    ' error, and the old report is neither loaded nor offered as this run's result.
    <Theory>
    <InlineData("frmBsdcpt", "mnuBsdcpt", DC, "Command1", "KQBSDCPT.KQ", "Không|No")>
    <InlineData("frmCDDung", "mnuDanhgia_doondinh_moclun", "MocLun|3 3|M1 10.000|M2 11.000|M3 12.000|M1 M2 1.0003 1|M2 M3 0.9998 1|M1 M3 2.0002 2|", "Command1", "KQQTLun.doc", "Yes|Có|No")>
    <InlineData("frmBsdcpt", "mnuBsdcpt", DC, "cmdKiemtra", "KQKTT.KT", "Yes")>
    <InlineData("frmBsTHQTL", "", DC, "cmdKiemtra", "KQKTT.KT", "Yes")>
    Public Sub ALockedReportStopsTheJob(ByVal form As String, ByVal item As String, ByVal data As String, ByVal button As String, ByVal name As String, ByVal answers As String)
        Dim f As Form = If(item = "", New frmBsTHQTL(), ByMenu(Menu(item), form))
        f.Show() : Pump()
        TypeIn(Write(data, ".DC"), Sub() If form = "frmCDDung" Then Ctl(f, "mnudocsolieututep").PerformClick() Else Ctl(f, "tbOpenFile").PerformButtonClick())
        If button = "cmdKiemtra" Then CType(Ctl(f, "SSTab1"), TabControl).SelectedIndex = 2 : Pump()
        Dim file = Path.Combine(Reports, name), seen As List(Of String)
        IO.File.WriteAllText(file, "{\rtf1 OLD REPORT}")
        Using held As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
            seen = Click(f, CType(Ctl(f, button), Button), answers.Split("|"c))
        End Using
        Done(f)
        Assert.Contains(seen, Function(s) s.Contains(name))
        Assert.DoesNotContain("OLD REPORT", Report())
    End Sub

    ' Quan trắc → "Bình sai lưới quan trắc lún": the same form in mm. M1 = 10 m, M2 = 11 m; the loop
    ' M1-P1-M2 measures 1000.4 mm against 1000 mm, so each equal-weight line takes -0.2 mm and
    ' P1 = 10 + 0.5002 = 10.5002 m.
    <Fact>
    Public Sub SettlementNetAdjustsInMillimetres()
        Dim f = Open(Of frmBsdcpt)("mnuBSLun")
        Assert.Equal("BÌNH SAI LƯỚI QUAN TRẮC LÚN", f.Text)
        Assert.True(f.optminimet.Checked)
        TypeIn(Write("MocLun|2 2|M1 10.000|M2 11.000|M1 P1 500.4 1|P1 M2 500.0 1|", ".DC"), Sub() f.tbOpenFile.PerformButtonClick())
        Click(f, f.Command1, "Không", "No")
        Assert.Contains("10.5002", Report())
        Done(f)
    End Sub

    ' frmBsdctd, one datum A1 = 10 (by hand: P1 = 10.5120, P2 = 11.24525, mo = 0.61); the second file
    ' carries two route lines as well, which its reader used to refuse.
    <Theory>
    <InlineData("Luoi, TD|1 4|A1 10.000|A1 P1 0.512 4|P1 P2 0.734 3|P2 A1 -1.244 5|P1 A1 -0.513 4|", "mo = 0.61")>
    <InlineData("LuoiTD|1 4|A1 10.000|A1 P1 0.512 4|P1 P2 0.734 3|P2 A1 -1.244 5|P1 A1 -0.513 4|A1 P1 P2 A1|P1 P2 A1|", "11.2453")>
    <InlineData("LuoiTD|1 4|A1 10.000|A1 P1 0.512 4|P1 MOCPHU-002 0.734 3|MOCPHU-002 A1 -1.244 5|P1 A1 -0.513 4|", "| MOCPHU-002 |        11.2453")>
    Public Sub AdjustmentOfFreeNetWritesKQBSDCTD(ByVal data As String, ByVal expected As String)
        Dim f = Open(Of frmBsdctd)("mnuBsdctd")
        Assert.DoesNotContain(TypeIn(Write(data, ".DC"), Sub() f.mnudocsolieututep.PerformClick()), Function(s) s.Contains("định dạng"))
        Click(f, f.Command1, "Yes", "Không", "No")
        Assert.Contains("10.5120", Report())
        Assert.Contains(expected, Report())
        Assert.Contains(expected, File.ReadAllText(Path.Combine(Reports, "KQBSDCTD.kq"), Text.Encoding.Default))
        Done(f)
    End Sub

    ' Tab "Kiểm tra tuyến": Wh = sum of the observed differences minus H(end) - H(start):
    ' 0.512 + 0.734 + 0.756 - 2 = +2.0 mm on [S] = 3.5 km, limit 20·√3.5 = 37.4 mm.
    <Theory>
    <InlineData("mnuBsdcpt", DC)>
    <InlineData("mnuBsdctd", DC)>
    <InlineData("mnuDanhgia_doondinh_moclun", "LuoiDC|2 4|A1 10.000|A2 12.000|A1 P1 0.512 1.2|P1 P2 0.734 0.8|P2 A2 0.756 1.5|A1 P2 1.245 1.6|A1 P1 P2 A2|")>
    Public Sub RouteCheckWritesKQKTT(ByVal item As String, ByVal data As String)
        Dim f As Form, tab As TabControl, check As Button, seen As List(Of String)
        Dim file = Write(data, ".DC")
        If item = "mnuBsdcpt" Then
            Dim g = Open(Of frmBsdcpt)(item) : f = g : tab = g.SSTab1 : check = g.cmdKiemtra
            seen = TypeIn(file, Sub() g.tbOpenFile.PerformButtonClick())
        ElseIf item = "mnuBsdctd" Then
            Dim g = Open(Of frmBsdctd)(item) : f = g : tab = g.SSTab1 : check = g.cmdKiemtra
            seen = TypeIn(file, Sub() g.mnudocsolieututep.PerformClick())
        Else
            Dim g = Open(Of frmCDDung)(item) : f = g : tab = g.SSTab1 : check = g.cmdKiemtra
            seen = TypeIn(file, Sub() g.mnudocsolieututep.PerformClick())
        End If
        Assert.DoesNotContain(seen, Function(s) s.Contains("định dạng"))
        tab.SelectedIndex = 2 : Pump()
        Click(f, check, "Yes")
        Dim r = Report()
        Assert.Contains(": A1, P1, P2, A2", r)
        Assert.Contains("N = 3", r)
        Assert.Contains("3.500 (km)", r)
        Assert.Contains("Wh = 2.0 (mm)", r)
        Assert.Contains("Wh(gh) = 37.4 (mm)", r)
        If item <> "mnuDanhgia_doondinh_moclun" Then Assert.Contains("Wh = 1.0 (mm)", r)
        Done(f)
    End Sub

    <Fact>
    Public Sub OpeningAFileWithABadLineGivesTheFormatMessage()
        Dim f = Open(Of frmBsdcpt)("mnuBsdcpt")
        Dim seen = TypeIn(Write("Xau|hai 4|A1 10.000|", ".DC"), Sub() f.tbOpenFile.PerformButtonClick())
        Assert.Contains(seen, Function(s) s.EndsWith("Tệp số liệu nhập chưa đúng định dạng."))
        Done(f)
    End Sub

    <Fact>
    Public Sub AnEmptyDistanceStopsTheAdjustment()
        Dim f = Open(Of frmBsdcpt)("mnuBsdcpt")
        TypeIn(Write(DC, ".DC"), Sub() f.tbOpenFile.PerformButtonClick())
        f.Bang2.Rows(1).Cells(3).Value = Nothing
        File.Delete(Path.Combine(Reports, "KQBSDCPT.kq"))
        Dim seen = Click(f, f.Command1, "Có", "No")
        Assert.Equal({"Báo lỗi: Trị đo thứ 2 có khoảng cách âm đề nghị kiểm tra lại"}, seen)
        Assert.False(File.Exists(Path.Combine(Reports, "KQBSDCPT.kq")))
        Done(f)
    End Sub

    ' A group of points (Q1, Q2) with no chain of measurements to the benchmark gets no height: a message, not an endless search.
    <Theory>
    <InlineData("Thieu|1 2|A1 10.000|A1 P1 0.512 4|P1 P2 0.734 3|", "Thông báo: Lưới không đủ trị đo thừa để kiểm tra lại lưới")>
    <InlineData("Roi|1 4|A1 10.000|A1 P1 0.512 4|P1 A1 -0.513 4|Q1 Q2 0.7 3|Q2 Q1 -0.7 3|", "Thông báo lỗi: Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.")>
    Public Sub AFreeNetWithoutRedundantObservationsIsRefused(ByVal data As String, ByVal message As String)
        Dim f = Open(Of frmBsdctd)("mnuBsdctd")
        TypeIn(Write(data, ".DC"), Sub() f.mnudocsolieututep.PerformClick())
        Dim seen = Click(f, f.Command1, "Yes", "Không", "No")
        Assert.Equal({message}, seen)
        Done(f)
    End Sub

    ' Trial mode (FindKey and FindSerial are False here): at most 20 new points.
    <Theory>
    <InlineData(20, False)>
    <InlineData(21, True)>
    Public Sub TrialModeRefusesMoreThan20NewPoints(ByVal newPoints As Integer, ByVal refused As Boolean)
        Dim lines As New List(Of String) From {"Chuoi", "2 " & (newPoints + 1), "A1 10.000", "A2 12.000", "A1 P1 0.1 1"}
        For i = 1 To newPoints - 1 : lines.Add("P" & i & " P" & (i + 1) & " 0.1 1") : Next
        lines.Add("P" & newPoints & " A2 " & (2 - 0.1 * newPoints) & " 1")
        Dim f = Open(Of frmBsdcpt)("mnuBsdcpt")
        TypeIn(Write(String.Join("|", lines), ".DC"), Sub() f.tbOpenFile.PerformButtonClick())
        Dim seen = Click(f, f.Command1, If(refused, "OK", "Không"), "No")
        Assert.Equal(refused, seen.Any(Function(s) s.Contains("Bạn đang dùng ở chế độ dùng thử.")))
        Assert.Equal(Not refused, Report().Contains("P" & newPoints & " "))
        Done(f)
    End Sub

    Private Shared ReadOnly Property Reports As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex")
        End Get
    End Property

End Class
