' Plan networks and monitoring: pre-analysis and adjustment of plan networks, closure checks,
' stability of settlement and horizontal-displacement marks, displacement along a direction.
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports CalviMex

Public Class PlanNetworkTests

    Private Shared ReadOnly Tmp As String = Path.Combine(Path.GetTempPath(), "plan-network-tests")

    ' X north, Y east; an angle "L S R" is clockwise at S from L to R. A(1000,1000), B(1000,1100), P(1100,1100):
    ' at B 90°, at P 45°, BP = 100, AP = 141.421.
    Private Shared ReadOnly MB() As String = {"LuoiMB", "2 2 2 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000",
        "A B P 90 00 00", "B P A 45 00 00", "B P 100.000", "A P 141.421"}
    ' The same triangle with C for P, all three angles (closure +6") and sides: the free and monitoring networks.
    Private Shared ReadOnly TD() As String = {"LuoiTD", "3 3 3 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000",
        "C 1100.000 1100.000", "A B C 90 00 00", "B C A 45 00 00", "C A B 45 00 06", "A B 100.000", "B C 100.000", "A C 141.421"}
    ' Traverse A B P C D between the known sides A-B and C-D (all on X = 1000), P(1100,1100); side P-C is 2 cm long,
    ' so fx = (141.421 - 141.441)·cos 45° = -1.41 cm. Two route lines.
    Private Shared ReadOnly TT() As String = {"LuoiTT", "4 3 2 0", "5 2 3 0.01", "A 1000.000 900.000", "B 1000.000 1000.000",
        "C 1000.000 1200.000", "D 1000.000 1300.000", "A B P 135 00 00", "B P C 270 00 00", "P C D 135 00 00",
        "B P 141.421", "P C 141.441", "A B P C D", "D C P B A"}

    ''' <summary>Clicks a frmDocument menu item, as the user does, and returns the form it opened.</summary>
    Private Shared Function Mo(Of T As Form)(ByVal item As String) As T
        Doc().rtfText.Text = ""
        Return CType(ByMenu(Menu(item), GetType(T).Name), T)
    End Function

    ''' <summary>Runs an action and answers the dialogs it opens, recording "caption: message": a file dialog gets this
    ''' file typed in, questions Yes (No for Word, the diagram and registration), frmFormatFile the format, frmTraiPhai
    ''' "left" (its question is recorded too).</summary>
    Private Shared Function Tra(ByVal action As Action, Optional ByVal tep As String = Nothing, Optional ByVal dinhDang As String = "RTF") As List(Of String)
        Dim hoi As New List(Of String)
        Dim seen = Answer(action, Function(d)
                                      Dim m = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(d) & ""
                                      If TypeOf d Is frmTraiPhai Then hoi.Add(CType(d, frmTraiPhai).Label1.Text)
                                      If (m.Contains("?") OrElse m.Contains("từ tệp")) AndAlso Not (m.Contains("Word") OrElse m.Contains("đồ hình") OrElse m.Contains("đăng ký")) Then Return ClickButton(d, "Yes")
                                      Return ClickButton(d, If(dinhDang = "Text", "Không định dạng", "Có định dạng"), "Bên trái") OrElse tep IsNot Nothing AndAlso TypeFile(d, tep)
                                  End Function)
        Pump()
        Return seen.Concat(hoi).ToList()
    End Function

    Private Shared Function BaoCao() As String
        Return Doc().rtfText.Text
    End Function

    Private Shared Sub BoMuc(ByVal items As ToolStripItemCollection)
        For Each muc As ToolStripItem In items.Cast(Of ToolStripItem)().ToList()
            If TypeOf muc Is ToolStripControlHost Then muc.Dispose()
            If TypeOf muc Is ToolStripDropDownItem Then BoMuc(CType(muc, ToolStripDropDownItem).DropDownItems)
        Next
    End Sub

    Private Shared Sub BoHop(ByVal c As Control)
        If TypeOf c Is ToolStrip Then BoMuc(CType(c, ToolStrip).Items)
        For Each con As Control In c.Controls.Cast(Of Control)().ToList() : BoHop(con) : Next
    End Sub

    Private Shared Sub Dong(ByVal ParamArray f() As Form)
        ' Also the default frmBsmbpt that code may have made again after it closed, never shown.
        Dim macDinh = GetType(CalviMex.My.MyProject.MyForms).GetField("m_frmBsmbpt", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim du = If(macDinh Is Nothing, Nothing, CType(macDinh.GetValue(CalviMex.My.MyProject.Forms), Form))
        For Each g As Form In f.Concat(Application.OpenForms.Cast(Of Form)().Where(Function(o) o.GetType().Name = "frmDrawing")).Concat({du}).ToList()
            If g Is Nothing OrElse g.IsDisposed Then Continue For
            ' Under Mono a form's Dispose leaves its toolstrip-hosted combo boxes to the finalizer, which
            ' fails at unload: they are disposed here, on the form's thread.
            BoHop(g)
            g.Close()
        Next
        Pump()
    End Sub

    ' Pre-analysis: the design's mutual-position table gives each side's length and azimuth (A→P 45°, P→Q 270°).
    ' P fixed by the 100 m side A P along X and the 1100 m side B P along Y: the longer side's larger error lays the
    ' ellipse along Y, bearing 90°. A point named with 12 characters keeps its rows.
    <Theory>
    <InlineData("mnuUtmbpt", "2 1 2 2 0|A 1000 1000|B 1000 1100|P 1100 1100|A B P|B P A|B P|A P", "A\s*\|P\s*\|\s*141\.421.*\|\s*45 00 00\.00\|")>
    <InlineData("mnuUtmbpt", "2 2 0 5 0|A 1000 1000|B 1000 1100|P 1100 1100|Q 1100 1000|A Q|B P|P Q|A P|B Q", "P\s*\|Q\s*\|\s*100\.000.*\|270 00 00\.00\|")>
    <InlineData("mnuUtmbtd", "2 1 2 2 0|A 1000 1000|B 1000 1100|P 1100 1100|A B P|B P A|B P|A P", "A\s*\|P\s*\|\s*141\.421.*\|\s*45 00 00\.00\|")>
    <InlineData("mnuUtmbtd", "2 2 0 5 0|A 1000 1000|B 1000 1100|P 1100 1100|Q 1100 1000|A Q|B P|P Q|A P|B Q", "P\s*\|Q\s*\|\s*100\.000.*\|270 00 00\.00\|")>
    <InlineData("mnuUtmbpt", "2 1 0 2 0|A 1000 1000|B 1100 2100|P 1100 1000|A P|B P", "\|P\s*\|.*\|90\.0\|")>
    <InlineData("mnuUtmbpt", "2 1 2 2 0|A 1000 1000|B 1000 1100|P-MOC-123456 1100 1100|A B P-MOC-123456|B P-MOC-123456 A|B P-MOC-123456|A P-MOC-123456", "A\s*\|P-MOC-123456\|\s*141\.421")>
    <InlineData("mnuUtmbtd", "2 1 2 2 0|A 1000 1000|B 1000 1100|P-MOC-123456 1100 1100|A B P-MOC-123456|B P-MOC-123456 A|B P-MOC-123456|A P-MOC-123456", "A\s*\|P-MOC-123456\|\s*141\.421")>
    Public Sub UocTinhLuoiMatBang(ByVal item As String, ByVal data As String, ByVal mau As String)
        Dim lines = {"LuoiUT"}.Concat({data.Split("|"c)(0), "5 2 3 0.01"}).Concat(data.Split("|"c).Skip(1)).ToArray()
        Dim f As Form, seen As List(Of String)
        If item = "mnuUtmbpt" Then
            Dim u = Mo(Of frmUtmbpt)(item) : f = u
            Tra(Sub() u.mnuDocSLtutep.PerformClick(), TempFile(Tmp, "ut.SL", lines))
            seen = Tra(Sub() u.Command1.PerformClick())
        Else
            Dim u = Mo(Of frmUtmbtd)(item) : f = u
            Tra(Sub() u.mnunhaptutep.PerformClick(), TempFile(Tmp, "ut.SL", lines))
            seen = Tra(Sub() u.Command1.PerformClick())
        End If
        Dong(f)
        Assert.Contains(If(item = "mnuUtmbpt", "KQUTMBPT.KQ", "KQUTMBTD.KQ"), Doc().Text)
        Assert.Matches(mau, BaoCao())
    End Sub

    ' Adjustment of the dependent net, from Xử lý lưới (Vietnamese report) and from Quan trắc (English): P comes out
    ' where the consistent angles and sides put it.
    <Theory>
    <InlineData("mnuBsmbpt", "KẾT QUẢ BÌNH SAI LƯỚI MẶT BẰNG PHỤ THUỘC")>
    <InlineData("mnuBSQTCDN", "CONSTRAINED NETWORK ADJUSTMENT REPORT")>
    Public Sub BinhSaiLuoiMatBangPhuThuoc(ByVal item As String, ByVal tieuDe As String)
        Dim f = Mo(Of frmBsmbpt)(item)
        If item = "mnuBSQTCDN" Then Assert.Equal("Chương trình bình sai lưới quan trắc chuyển dịch ngang", f.Text)
        f.optEn.Checked = (item = "mnuBSQTCDN")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "bs.MB", MB))
        Tra(Sub() f.Command1.PerformClick())
        Dong(f)
        Dim r = BaoCao()
        Assert.Contains(tieuDe, r)
        Assert.Matches("P\s+1100\.000\s+1100\.000", r)
    End Sub

    ' Sides measured at 637 m height reduce by s·H/R = s/10000 (Gauss, on the central meridian): with the heights
    ' file P lands exactly at (1300, 500400) of the 300-400-500 triangle; its bad line is reported and skipped.
    <Fact>
    Public Sub BinhSaiVoiDoCaoCaiChinhCanh()
        Dim f = Mo(Of frmBsmbpt)("mnuBsmbpt")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "hc.MB", "LuoiHC", "2 1 2 0", "5 2 3 0.01", "A 1000.000 500000.000", "B 1000.000 500400.000",
                                          "A B P 90 00 00", "B P 300.030", "A P 500.050"))
        f.Check1.Checked = True
        f.OptTungdiem.Checked = True
        f.CboPhepchieu.Text = "GAUSS"
        Dim seen = Tra(Sub() f.CmdNhapdocao.PerformClick(), TempFile(Tmp, "hc.H", "DoCao", "A 637", "B 637", "P 637", "Q 1 2"))
        Assert.Contains("Thông báo: Dòng có chuỗi ""Q 1 2"" nhập sai định dạng", seen)
        Assert.Equal("637", CStr(f.BangNhapdocao.Rows(2).Cells(1).Value))
        Tra(Sub() f.Command1.PerformClick())
        Dong(f)
        Assert.Matches("P\s+1300\.000\s+500400\.000", BaoCao())
    End Sub

    ' P seen only from itself (angles B P A and C P D) and one side: no chaining method fits, so the program asks for
    ' an approximate-coordinates file; with three known points and three sides it asks on which side P lies.
    ' Q(900,1100) is fixed from A by angles on both arms (counted once), then P from Q in the next pass.
    ' P is intersected forward from A and B by the angles at both, each turning from P.
    <Theory>
    <InlineData("LuoiGD|4 2 1 0|D 1200.000 1000.000|B P A 45 00 00|C P D 45 00 00|A P 141.421", "Chương trình không thể tính toạ độ gần đúng")>
    <InlineData("LuoiTP|3 0 3 0|A P 141.421|B P 100.000|C P 100.000", "Đứng tại điểm A nhìn về điểm B điểm P ở bên trái hay bên phải?")>
    <InlineData("LuoiDD|3 3 2 0|B A Q 45 00 00|Q A C 225 00 00|A Q P 45 00 00|Q P 200.000|A Q 141.4214", "Word")>
    <InlineData("LuoiGG|3 3 0 0|P A B 45 00 00|P B A 270 00 00|B P A 45 00 00", "Word")>
    Public Sub ToaDoGanDung(ByVal data As String, ByVal hoi As String)
        Dim d = data.Split("|"c)
        Dim lines = {d(0), d(1), "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000", "C 1100.000 1000.000"}.Concat(d.Skip(2)).ToArray()
        Dim f = Mo(Of frmBsmbpt)("mnuBsmbpt")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "gd.MB", lines))
        Dim seen = Tra(Sub() f.Command1.PerformClick(), TempFile(Tmp, "gd.XY", "1", "P 1100.02 1099.98"))
        Dong(f)
        Assert.Contains(seen, Function(s) s.Contains(hoi))
        Assert.Matches("P\s+1100\.000\s+1100\.000", BaoCao())
    End Sub

    ' Free net A B C D, 6 angles and 6 sides (mb 5", a 2 mm, b 2 ppm, with the distance formula the form sets on
    ' opening): least squares with inner constraints (computed apart) gives these points, mo 0.514. "Ghi số liệu ra tệp"
    ' writes the data; after the Text report "Xuất tọa độ ra tệp" lists the adjusted coordinates.
    <Fact>
    Public Sub BinhSaiLuoiMatBangTuDo()
        Dim f = Mo(Of frmBsmbtd)("mnuBsmbtd")
        Dim p = TempFile(Tmp, "td4.MB", "Luoi, TD4", "4 6 6 0", "5 2 2 0", "A 1000.000 1000.000", "B 1000.000 1300.000",
            "C 1250.000 1320.000", "D 1220.000 980.000", "D A B 95 11 46.7", "A B C 94 34 43.5", "B C D 80 22 35.2",
            "C D A 89 50 57.6", "C A B 37 59 56.7", "A C B 312 34 37.0", "A B 299.995", "B C 250.808", "C D 341.347",
            "D A 220.897", "A C 406.094", "B D 388.323")
        Tra(Sub() f.mnunhaptutep.PerformClick(), p)
        File.Delete(p & ".ghi")
        Tra(Sub() f.mnughisolieuratep.PerformClick(), p & ".ghi")
        Assert.StartsWith("Luoi, TD4" & vbCrLf & "4 6 6 0" & vbCrLf & " 5  2  2  0" & vbCrLf & "A", File.ReadAllText(p & ".ghi"))
        Tra(Sub() f.Command1.PerformClick(), dinhDang:="Text")
        Assert.Contains("KQBSMBTD.kq", Doc().Text)
        For Each diem In {"A\s+\|\s*1000\.002\|\s*999\.998", "B\s+\|\s*1000\.000\|\s*1299\.993", "C\s+\|\s*1250\.007\|\s*1320\.016", "D\s+\|\s*1219\.991\|\s*979\.993", "mo = 0\.514"}
            Assert.Matches(diem, BaoCao())
        Next
        Tra(Sub() f.mnuXuattoado.PerformClick())
        Dong(f)
        Assert.Matches("3\s+C\s+1250\.007\d\s+1320\.01[56]\d", BaoCao())
    End Sub

    ' The free net with azimuth B→C 359°59'55" (ma 5"), where the coordinates give 0°: its misclosure is 5", not
    ' 720°, so C moves by millimetres only. A, named with 12 characters, is exported with the others.
    <Fact>
    Public Sub BinhSaiLuoiTuDoPhuongViQuaPhuongBac()
        Dim f = Mo(Of frmBsmbtd)("mnuBsmbtd")
        Dim lines = {TD(0), "3 3 3 1", "5 2 3 5"}.Concat(TD.Skip(3)).Concat({"B C 359 59 55"}).Select(Function(l) Regex.Replace(l, "\bA\b", "A-MOC-123456")).ToArray()
        Tra(Sub() f.mnunhaptutep.PerformClick(), TempFile(Tmp, "pv.MB", lines))
        Tra(Sub() f.Command1.PerformClick(), dinhDang:="Text")
        Dim r = BaoCao()
        Tra(Sub() f.mnuXuattoado.PerformClick())
        Dong(f)
        Assert.Matches("C\s+\|\s*1100\.00\d\|\s*1099\.99\d", r)
        Assert.Matches("1\s+A-MOC-123456\s+999\.998", BaoCao())
    End Sub

    ' A report still open in another program (Word holds the one it was offered last time): the adjustment or
    ' pre-analysis shows the error and neither loads nor offers the old report.
    <Theory>
    <InlineData("mnuBsmbpt", "KQBSMBPT.doc")>
    <InlineData("mnuBsmbtd", "KQBSMBTD.doc")>
    <InlineData("mnuUtmbpt", "KQUTMBPT.KQ")>
    <InlineData("mnuUtmbtd", "KQUTMBTD.kq")>
    Public Sub BaoCaoDangMoKhongHienBaoCaoCu(ByVal item As String, ByVal tep As String)
        Dim ut = {"LuoiUT", "2 1 2 2 0", "5 2 3 0.01", "A 1000 1000", "B 1000 1100", "P 1100 1100", "A B P", "B P A", "B P", "A P"}
        Dim f As Object = Nothing, seen As List(Of String)
        Select Case item
            Case "mnuBsmbpt"
                Dim g = Mo(Of frmBsmbpt)(item) : f = g
                Tra(Sub() g.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "bs.MB", MB))
            Case "mnuBsmbtd"
                f = Mo(Of frmBsmbtd)(item)
                Tra(Sub() f.mnunhaptutep.PerformClick(), TempFile(Tmp, "td.MB", TD))
            Case "mnuUtmbpt"
                f = Mo(Of frmUtmbpt)(item)
                Tra(Sub() f.mnuDocSLtutep.PerformClick(), TempFile(Tmp, "ut.SL", ut))
            Case Else
                f = Mo(Of frmUtmbtd)(item)
                Tra(Sub() f.mnunhaptutep.PerformClick(), TempFile(Tmp, "ut.SL", ut))
        End Select
        Dim p = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex", tep)
        File.WriteAllText(p, "{\rtf1 cu}")
        Using open As New FileStream(p, FileMode.Open, FileAccess.Read, FileShare.Read)
            seen = Tra(Sub() f.Command1.PerformClick())
        End Using
        Dong(f)
        Assert.Contains(tep, Assert.Single(seen))
        Assert.Equal("", BaoCao())
    End Sub

    ' Saving the network over a file still open in another program: the error is shown, and the form neither takes
    ' the file as its own nor counts the data as saved. Once closed there, the file is saved and opens again with
    ' its name whole, comma and all.
    <Fact>
    Public Sub LuuTepDangMo()
        Dim f = Mo(Of frmBsmbpt)("mnuBsmbpt")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "luu.MB", MB))
        Dim tep = TempFile(Tmp, "luu-ra.MB", ""), seen As List(Of String)
        Using open As New FileStream(tep, FileMode.Open, FileAccess.Read, FileShare.Read)
            seen = Answer(Sub() f.tbSaveFile.PerformClick(), Function(d) TypeFile(d, tep) OrElse ClickButton(d, "OK"))
        End Using
        Dim tieuDe = f.Text, conLuu = f.tbSaveFile.Enabled
        f.txttenluoi.Text = "Luoi, MB" : File.Delete(tep)
        Tra(Sub() f.tbSaveFile.PerformClick(), tep)
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), tep)
        Dim ten = f.txttenluoi.Text
        Dong(f)
        Assert.Contains(seen, Function(s) s.StartsWith("Thông báo: ") AndAlso s.Contains("luu-ra.MB"))
        Assert.DoesNotContain("luu-ra.MB", tieuDe)
        Assert.True(conLuu)
        Assert.Equal("Luoi, MB", ten)
    End Sub

    ' Triangle closure before adjustment: 90° + 45° + 45°00'06" - 180° = 6". Read after a net with an azimuth (on
    ' frmBsmbpt from the recent list, as Open clears the form), the file without one leaves the azimuth table empty.
    <Theory>
    <InlineData("mnuBsmbpt")>
    <InlineData("mnuBsmbtd")>
    <InlineData("mnuDanhgia_doondinh_mocCDngang")>
    Public Sub KiemTraKhepHinh(ByVal item As String)
        Dim p = TempFile(Tmp, "kh.MB", TD), pv = TempFile(Tmp, "khpv.MB", {TD(0), "3 3 3 1"}.Concat(TD.Skip(2)).Concat({"B C 0 0 0"}).ToArray())
        Dim v As Object
        Select Case item
            Case "mnuBsmbpt"
                Dim f = Mo(Of frmBsmbpt)(item)
                For Each t In {p, pv} : Tra(Sub() f.tbOpenFile.PerformButtonClick(), t) : Next
                Tra(Sub() f.RecentToolStripMenuItem.DropDownItems(1).PerformClick())
                Tra(Sub() f.tbKhephinh.PerformClick()) : v = f.BangNhappvigoc.Rows(0).Cells(0).Value : Dong(f)
            Case "mnuBsmbtd"
                Dim f = Mo(Of frmBsmbtd)(item)
                For Each t In {pv, p} : Tra(Sub() f.mnunhaptutep.PerformClick(), t) : Next
                Tra(Sub() f.mnuKiemtrakhephinh.PerformClick()) : v = f.BangNhappvigoc.Rows(0).Cells(0).Value : Dong(f)
            Case Else
                Dim f = Mo(Of frmCDNgang)(item)
                For Each t In {pv, p} : Tra(Sub() f.mnunhaptutep.PerformClick(), t) : Next
                Tra(Sub() f.mnuKiemtrakhep.PerformClick()) : v = f.BangNhappvigoc.Rows(0).Cells(0).Value : Dong(f)
        End Select
        Assert.Matches("[ABC]\s+-\s+[ABC]\s+-\s+[ABC]\s+6\.00", BaoCao())
        Assert.Null(v)
    End Sub

    ' The same closure when the angle at A is measured in parts (C A D, D A B) and the round at A is closed by B A C.
    <Fact>
    Public Sub KiemTraKhepHinhGocGhep()
        Dim f = Mo(Of frmBsmbpt)("mnuBsmbpt")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "khg.MB", "LuoiKHG", "3 5 0 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000",
                                          "C 1100.000 1100.000", "A B C 90 00 00", "B C A 45 00 00", "C A D 20 00 00", "D A B 25 00 06", "B A C 314 59 54"))
        Tra(Sub() f.tbKhephinh.PerformClick()) : Dong(f)
        Assert.Matches("[ABC]\s+-\s+[ABC]\s+-\s+[ABC]\s+6\.00", BaoCao())
    End Sub

    ' Traverse check over the two routes read from the file (grade Cấp 2), read after a net with a third route (on
    ' frmBsmbpt from the recent list, as Open clears the form): that route is not kept.
    <Theory>
    <InlineData("mnuBsmbpt")>
    <InlineData("mnuBsmbtd")>
    <InlineData("mnuDanhgia_doondinh_mocCDngang")>
    Public Sub KiemTraTuyen(ByVal item As String)
        Dim p = TempFile(Tmp, "tt.MB", TT), p3 = TempFile(Tmp, "tt3r.MB", TT.Concat({"X0 X1 X2"}).ToArray())
        Dim seen As List(Of String), v As Object
        Select Case item
            Case "mnuBsmbpt"
                Dim f = Mo(Of frmBsmbpt)(item)
                For Each t In {p, p3} : Tra(Sub() f.tbOpenFile.PerformButtonClick(), t) : Next
                seen = Tra(Sub() f.RecentToolStripMenuItem.DropDownItems(1).PerformClick())
                Assert.Equal("D", CStr(f.Bang3.Rows(0).Cells(1).Value))
                f.SSTab1.SelectedIndex = 4
                Tra(Sub() f.cmdKiemtraTuyen.PerformClick()) : v = f.Bang3.Rows(0).Cells(2).Value : Dong(f)
            Case "mnuBsmbtd"
                Dim f = Mo(Of frmBsmbtd)(item)
                Tra(Sub() f.mnunhaptutep.PerformClick(), p3)
                seen = Tra(Sub() f.mnunhaptutep.PerformClick(), p)
                f.SSTab1.SelectedIndex = 4
                Tra(Sub() f.mnuKiemTraTuyen.PerformClick()) : v = f.Bang3.Rows(0).Cells(2).Value : Dong(f)
            Case Else
                Dim f = Mo(Of frmCDNgang)(item)
                Tra(Sub() f.mnunhaptutep.PerformClick(), p3)
                seen = Tra(Sub() f.mnunhaptutep.PerformClick(), p)
                f.SSTab1.SelectedIndex = 4
                Tra(Sub() f.mnuKiemTraTuyen.PerformClick()) : v = f.Bang3.Rows(0).Cells(2).Value : Dong(f)
        End Select
        Assert.Null(v)
        Assert.Empty(seen.Where(Function(s) s.Contains("định dạng")))
        Assert.Matches("fx = -(1\.41 \(cm\)|0\.014 \(m\))", BaoCao())
    End Sub

    ' With the side A B known too, a route of unknown names between two good ones is reported not checked and moves
    ' no known point: the route after it closes as the first. A report still open elsewhere stops the check with the
    ' error, not showing the old report.
    <Fact>
    Public Sub KiemTraTuyenSauTuyenKhongTen()
        Dim lines = {TT(0), "4 3 3 0"}.Concat(TT.Skip(2).Take(10)).Concat({"A B 100.000", "A B P C D", "X0 X1 X2", "D C P B A"}).ToArray()
        Dim f = Mo(Of frmBsmbpt)("mnuBsmbpt")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "tt3.MB", lines))
        f.SSTab1.SelectedIndex = 4
        Tra(Sub() f.cmdKiemtraTuyen.PerformClick())
        Assert.Matches("tuyến 2(.|\n)*Tuyến 3: , D, C, P, B, A\s.*\s.*fx = 0\.014 \(m\)", BaoCao())
        Doc().rtfText.Text = ""
        Using open As New FileStream(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex", "KQKTT.rtf"), FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Contains(Tra(Sub() f.cmdKiemtraTuyen.PerformClick()), Function(m) m.Contains("KQKTT.rtf"))
        End Using
        Dong(f)
        Assert.Equal("", BaoCao())
        ' A route one point longer than the longest read before it keeps its last point.
        f = Mo(Of frmBsmbpt)("mnuBsmbpt")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "tt4.MB", lines.Take(lines.Length - 3).Concat({"X0 X1 X2", "A B P C"}).ToArray()))
        f.SSTab1.SelectedIndex = 4
        Tra(Sub() f.cmdKiemtraTuyen.PerformClick())
        Dong(f)
        Assert.Contains("Tuyến 2: , A, B, P, C", BaoCao())
    End Sub

    ' Settlement marks: loop misclosure 1.0003 + 0.9998 - 2.0002 = -0.1 mm, spread by length (1, 1, 2 km) gives
    ' v(M1-M3) = -0.05 mm; moving M2 by 5 mm marks it unstable (mt = 1 mm).
    <Theory>
    <InlineData("Text", "M1 M2 1.0003 1|M2 M3 0.9998 1|M1 M3 2.0002 2", "M1\s+-\s+M3\|\s+2\.0002\s+\|\s+-0\.05")>
    <InlineData("RTF", "M1 M2 1.0000 1|M2 M3 0.9950 1|M3 M4 1.0050 1|M1 M4 3.0000 3|M1 M3 1.9950 2", "M3\s*11\.9950\s*-5\.0.*Không ổn định")>
    Public Sub DanhGiaOnDinhMocLun(ByVal dinhDang As String, ByVal data As String, ByVal mau As String)
        Dim f = Mo(Of frmCDDung)("mnuDanhgia_doondinh_moclun")
        Dim d = data.Split("|"c)
        Dim moc = {"M1 10.000", "M2 11.000", "M3 12.000", "M4 13.000"}.Take(If(data.Contains("M4"), 4, 3)).ToArray()
        Dim p = TempFile(Tmp, "lun.SL", {"MocLun", moc.Length & " " & d.Length}.Concat(moc).Concat(d).ToArray())
        Tra(Sub() f.mnudocsolieututep.PerformClick(), p)
        Tra(Sub() f.Command1.PerformClick(), dinhDang:=dinhDang)
        Dong(f)
        Assert.Contains(If(dinhDang = "Text", "KQQTLun.kq", "KQQTLun.doc"), Doc().Text)
        Assert.Matches(mau, BaoCao())
    End Sub

    ' Settlement marks saved with "Ghi số liệu ra tệp" open again whole: the name with its comma, and every row, also
    ' one whose length is not typed yet. Over a file still open in another program the save shows its error (also
    ' on the other forms that save the same way).
    <Theory>
    <InlineData("mnuDanhgia_doondinh_moclun", "frmCDDung")>
    <InlineData("mnuBsmbtd", "frmBsmbtd")>
    <InlineData("mnuDanhgia_doondinh_mocCDngang", "frmCDNgang")>
    <InlineData("mnuBsdctd", "frmBsdctd")>
    <InlineData("mnuUtmbtd", "frmUtmbtd")>
    <InlineData("", "frmBsTHQTL")>
    Public Sub LuuVaMoLaiMocLun(ByVal item As String, ByVal form As String)
        Dim g As Form = If(item = "", New frmBsTHQTL(), ByMenu(Menu(item), form)), f = TryCast(g, frmCDDung), p = Path.Combine(Tmp, "lun-ra.SL"), khoa As List(Of String)
        g.Show()
        If f IsNot Nothing Then Tra(Sub() f.mnudocsolieututep.PerformClick(), TempFile(Tmp, "lun2.SL", "Moc, lun", "3 3", "M1 10.000", "M2 11.000", "M3 12.000", "M1 M2 1.0003 1", "M2 M3 0.9998 1", "M1 M3 2.0002 2"))
        If f IsNot Nothing Then f.Bang2.Rows(0).Cells(3).Value = "" : f.Bang2.Rows(1).Cells(3).Value = Nothing
        Using open As New FileStream(TempFile(Tmp, "lun-ra.SL", ""), FileMode.Open, FileAccess.Read, FileShare.Read)
            khoa = Answer(Sub() Ctl(g, If(item = "", "tbSaveFile", "mnughisolieuratep")).PerformClick(), Function(d) TypeFile(d, p) OrElse ClickButton(d, "OK"))
        End Using
        ' The accuracies (msb 0.5) saved and opened again, twice, under a decimal-comma locale keep their fractions.
        Dim ci = Threading.Thread.CurrentThread.CurrentCulture, b = TryCast(g.Controls.Find("txtmsb", True).FirstOrDefault(), TextBox), msb As Double = 0.5
        If b IsNot Nothing Then
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE") : b.Text = "0.5"
            Try
                For k = 1 To 2
                    File.Delete(p) : Tra(Sub() Ctl(g, "mnughisolieuratep").PerformClick(), p) : Tra(Sub() Ctl(g, "mnunhaptutep").PerformClick(), p) : msb = Ctl(g, "msb")
                Next
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = ci
            End Try
        End If
        If f Is Nothing Then Dong(g) : Assert.Contains(khoa, Function(s) s.StartsWith("Thông báo lỗi: ") AndAlso s.Contains("lun-ra.SL")) : Assert.Equal(0.5, msb) : Return
        File.Delete(p)
        Tra(Sub() f.mnughisolieuratep.PerformClick(), p)
        f.mnutaoluoimoi.PerformClick()
        Dim seen = Tra(Sub() f.mnudocsolieututep.PerformClick(), p), ten = f.txttenluoi.Text, hang = f.Bang2.RowCount
        Dong(f)
        Assert.Contains(khoa, Function(s) s.StartsWith("Thông báo lỗi: ") AndAlso s.Contains("lun-ra.SL"))
        Assert.DoesNotContain(seen, Function(s) s.Contains("định dạng"))
        Assert.Equal("Moc, lun", ten)
        Assert.Equal(4, hang)
    End Sub

    ' Horizontal marks: old coordinates and the new cycle's observations. In the second net C moved 2 cm north
    ' (sides of the new cycle), beyond mQ = 5 mm. A mark named with 12 characters keeps its rows.
    <Theory>
    <InlineData("Text", "3 3 3 0|A B C 90 00 00|B C A 45 00 00|C A B 45 00 00|A B 100.000|B C 100.000|A C 141.421", "\|\s*3\s*\|\s*C\s*\|.*\|\s+æn ®Þnh")>
    <InlineData("RTF", "4 0 6 0|D 1100.000 1000.000|A B 100.000|B C 100.020|C D 100.000|D A 100.000|A C 141.435|B D 141.421", "C\s+19\.\d\d\s+-?0\.\d\d\s+19\.\d\dKh«ng æn ®Þnh")>
    <InlineData("Text", "4 0 6 0|D-MOC-123456 1100.000 1000.000|A B 100.000|B C 100.020|C D-MOC-123456 100.000|D-MOC-123456 A 100.000|A C 141.435|B D-MOC-123456 141.421", "\|\s*4\s*\|\s*D-MOC-123456\|.*\|\s+æn ®Þnh")>
    Public Sub DanhGiaOnDinhMocChuyenDichNgang(ByVal dinhDang As String, ByVal data As String, ByVal mau As String)
        Dim d = data.Split("|"c)
        Dim f = Mo(Of frmCDNgang)("mnuDanhgia_doondinh_mocCDngang")
        Dim p = TempFile(Tmp, "cdn.MB", {"Luoi, QT", d(0), "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000", "C 1100.000 1100.000"}.Concat(d.Skip(1)).ToArray())
        Tra(Sub() f.mnunhaptutep.PerformClick(), p)
        Tra(Sub() f.Command1.PerformClick(), dinhDang:=dinhDang)
        Dong(f)
        Assert.Contains(If(dinhDang = "Text", "KQCDNgang.kq", "KQCDNgang.doc"), Doc().Text)
        Assert.Matches(mau, BaoCao())
    End Sub

    ' Heights typed point by point (637 m, Ho = 0; the grid keeps its empty last row) take s/10000 off each side, so
    ' sides measured 1 cm long per 100 m fit the marks. A report file that cannot be written (a folder at its path)
    ' stops the job with its error, not "xong".
    <Theory>
    <InlineData("")>
    <InlineData("KQCDNgang.kq")>
    <InlineData("KQCDNgang.doc")>
    Public Sub ChuyenDichNgangCaiChinhCanhVaGhiTep(ByVal tep As String)
        Dim f = Mo(Of frmCDNgang)("mnuDanhgia_doondinh_mocCDngang")
        Tra(Sub() f.mnunhaptutep.PerformClick(), TempFile(Tmp, "cdh.MB", "LuoiQT", "3 3 3 0", "5 2 3 0.01", "A 1000.000 500000.000",
            "B 1000.000 500100.000", "C 1100.000 500100.000", "A B C 90 00 00", "B C A 45 00 00", "C A B 45 00 00", "A B 100.010", "B C 100.010", "A C 141.435"))
        f.Check1.Checked = True : f.OptTungdiem.Checked = True : f.txtHo.Text = "0" : f.CboPhepchieu.Text = "GAUSS"
        f.BangNhapdocao.RowCount = 4
        For r = 0 To 2
            f.BangNhapdocao.Rows(r).Cells(0).Value = "ABC".Substring(r, 1) : f.BangNhapdocao.Rows(r).Cells(1).Value = "637"
        Next
        Dim chan = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex", tep)
        If tep <> "" Then File.Delete(chan) : Directory.CreateDirectory(chan)
        Dim seen As List(Of String)
        Try
            seen = Tra(Sub() f.Command1.PerformClick(), dinhDang:="Text")
        Finally
            If tep <> "" Then Directory.Delete(chan)
            Dong(f)
        End Try
        If tep = "" Then
            Assert.Equal("Thông báo: Đã bình sai xong: Bạn có muốn xem kết quả không?", seen(0))
            Assert.Matches("\|\s*3\s*\|\s*C\s*\|.*\|\s+æn ®Þnh", BaoCao())
        Else
            Assert.Contains(seen, Function(s) s.Contains(tep))
            Assert.DoesNotContain(seen, Function(s) s.Contains("xong"))
        End If
    End Sub

    ' M1 moves dX = 3, dY = 4 mm: Q = 5 mm at 53°07'48.4"; along 90° that is dY, along 0° dX.
    <Theory>
    <InlineData("90 00 00", "4.0")>
    <InlineData("0", "3.0")>
    Public Sub TinhChuyenDichTheoHuong(ByVal huong As String, ByVal theoHuong As String)
        Dim f = Mo(Of frmCDTheoHuong)("mnuTinhcacthongso_chuyendichngan")
        f.txtTep1.Text = TempFile(Tmp, "c1.MB", "CK1", "2 0 0 0", "5 2 3 0.01", "M1 1000.000 1000.000", "M2 1100.000 1000.000")
        f.txtTep2.Text = TempFile(Tmp, "c2.MB", "CK2", "2 0 0 0", "5 2 3 0.01", "M1 1000.003 1000.004", "M2 1100.000 999.998")
        f.txtPhuongvi.Text = huong
        Tra(Sub() f.btTinh.PerformClick())
        Dong(f)
        Assert.Contains("KQCDTheoHuong.kq", Doc().Text)
        Assert.Matches("1\s+M1\s+3\.0\s+4\.0\s+5\.0\s+53° 07' 48\.4""\s+" & Regex.Escape(theoHuong), BaoCao())
    End Sub

    ' Mistakes the code checks for give their message once and stop the job: nothing "done" (xong), no diagram offered.
    ' Settlement marks (lun): M2 +3 mm and M3 +10 mm against M1 (mt 1 mm), M3 drops out, then M1 and M2 differ by 3 mm.
    ' Horizontal marks (cdn): of the square A B C D, C moved 2 cm north and D 3 cm west; both drop out, leaving two.
    <Theory>
    <InlineData("mo", "Dòng nhập góc đo ""A B P 90 00"" nhập sai định dạng")>
    <InlineData("mb", "Bạn chưa nhập sai số đo góc")>
    <InlineData("ten", "Điểm Q nhập sai tên, đề nghị kiểm tra lại")>
    <InlineData("ut", "Bạn chưa nhập sai số đo góc")>
    <InlineData("utd", "Bạn chưa nhập sai số đo góc")>
    <InlineData("uc", "Bạn chưa nhập sai số đo a, b của máy đo dài")>
    <InlineData("ucd", "Bạn chưa nhập sai số đo a, b của máy đo dài")>
    <InlineData("lun", "Lưới có sở không đảm bảo kỹ thuật ")>
    <InlineData("cdn", "Lưới không đảm bảo kỹ thuật")>
    <InlineData("cdnten", "Điểm Q nhập sai tên, đề nghị kiểm tra lại")>
    <InlineData("chuky", "Hai chu kỳ không có điểm chung")>
    Public Sub LoiSoLieu(ByVal loi As String, ByVal thongBao As String)
        Dim seen As List(Of String)
        Select Case loi
            Case "mo", "mb"
                Dim f = Mo(Of frmBsmbpt)("mnuBsmbpt")
                Dim lines = MB.ToArray()
                If loi = "mo" Then lines(5) = "A B P 90 00"
                seen = Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "loi.MB", lines))
                If loi = "mb" Then
                    ' A letter typed into the box is refused.
                    Dim k As New KeyPressEventArgs("x"c)
                    Assert.Contains("Thông báo: Chú ý: Ô này chỉ nhập số, không nhập chữ cái", Tra(Sub() f.txtmb.ComboBox.GetType().GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txtmb.ComboBox, {k})))
                    Assert.True(k.Handled)
                    f.txtmb.Text = "" : seen = Tra(Sub() f.Command1.PerformClick())
                End If
                Dong(f)
            Case "ten", "ut", "utd", "uc", "ucd"
                ' Pre-analysis: point Q is not in the net, or the angle accuracy is 0, or the distance errors a, b are 0.
                Dim f As Form = If(loi.EndsWith("d"), Mo(Of frmUtmbtd)("mnuUtmbtd"), CType(Mo(Of frmUtmbpt)("mnuUtmbpt"), Form))
                Tra(Sub() Ctl(f, If(loi.EndsWith("d"), "mnunhaptutep", "mnuDocSLtutep")).PerformClick(), TempFile(Tmp, "loi.SL", "LuoiUT", "2 1 2 2 0",
                    If(loi = "ten", "5 2 3", If(loi.StartsWith("uc"), "5 0 0", "0 2 3")) & " 0.01", "A 1000 1000", "B 1000 1100", "P 1100 1100", "A B P", "B P A", "B P", If(loi = "ten", "A Q", "A P")))
                seen = Tra(Sub() Ctl(f, "Command1").PerformClick())
                Dong(f)
                Assert.Equal("", BaoCao())
            Case "lun"
                Dim f = Mo(Of frmCDDung)("mnuDanhgia_doondinh_moclun")
                Tra(Sub() f.mnudocsolieututep.PerformClick(), TempFile(Tmp, "lun.SL", "MocLun", "3 3", "M1 10.000", "M2 11.000", "M3 12.000", "M1 M2 1.003 1", "M2 M3 1.007 1", "M1 M3 2.010 2"))
                seen = Tra(Sub() f.Command1.PerformClick())
                Dong(f)
            Case "cdn", "cdnten"
                Dim f = Mo(Of frmCDNgang)("mnuDanhgia_doondinh_mocCDngang")
                Tra(Sub() f.mnunhaptutep.PerformClick(), TempFile(Tmp, "cdn2.MB", "LuoiQT", "4 0 6 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000",
                    "C 1100.000 1100.000", "D 1100.000 1000.000", "A B 100.000", "B C 100.020", If(loi = "cdn", "C D 100.030", "C Q 100.030"), "D A 100.000", "A C 141.435", "B D 141.443"))
                seen = Tra(Sub() f.Command1.PerformClick())
                Dong(f)
            Case Else
                Dim f = Mo(Of frmCDTheoHuong)("mnuTinhcacthongso_chuyendichngan")
                f.txtTep1.Text = TempFile(Tmp, "c1.MB", "CK1", "1 0 0 0", "5 2 3 0.01", "M1 1000.000 1000.000")
                f.txtTep2.Text = TempFile(Tmp, "c2.MB", "CK2", "1 0 0 0", "5 2 3 0.01", "M9 1000.003 1000.004")
                seen = Tra(Sub() f.btTinh.PerformClick())
                Dong(f)
        End Select
        Assert.Single(seen, Function(s) s.EndsWith(thongBao))
        Assert.DoesNotContain(seen, Function(s) s.Contains("xong") OrElse s.Contains("đồ hình"))
    End Sub

    ' Trial mode: more than 40 new points in a plan network is refused before any computation.
    <Fact>
    Public Sub GioiHanDungThu()
        Dim lines As New List(Of String)({"LuoiLon", "2 0 41 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000"})
        For i = 1 To 41 : lines.Add("A P" & i & " " & (100 + i) & ".000") : Next
        Dim f = Mo(Of frmBsmbpt)("mnuBsmbpt")
        Tra(Sub() f.tbOpenFile.PerformButtonClick(), TempFile(Tmp, "lon.MB", lines.ToArray()))
        Dim seen = Tra(Sub() f.Command1.PerformClick())
        Dong(f)
        Assert.Contains(seen, Function(s) s.Contains("Bạn đang dùng ở chế độ dùng thử."))
        Assert.DoesNotContain(seen, Function(s) s.Contains("Word"))
    End Sub

End Class
