' IxvoRia's jobs, run from their commands as the plug-in joins them: the command method opens
' the form, the form is worked (its own reading routines, its buttons) and what it writes or adds to
' the drawing is read back. The plug-in's forms are Friend, so they are reached by reflection.
Imports System.Reflection
Imports IxvoRia
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Public Class IxvoRiaFormTests

    Private Shared ReadOnly Tmp As String = Path.Combine(Path.GetTempPath(), "ixvoria-form-tests")
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared ReadOnly MyDocs As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex")

    ''' <summary>The plug-in runs where CalviMex is installed: its start has made the reports folder.</summary>
    Public Sub New()
        Directory.CreateDirectory(MyDocs)
    End Sub

    ''' <summary>Calls a (private) routine of a form.</summary>
    Private Shared Function Goi(ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As List(Of String)
        Dim m = o.GetType().GetMethod(name, Flags)
        Return CloseDialogs(Sub() m.Invoke(o, args))
    End Function

    ''' <summary>Clicks a button (its tab page brought to the front first, as the user must) or menu item of a form;
    ''' a file dialog it opens gets this file typed in, other dialogs are closed.</summary>
    Private Shared Function Bam(ByVal f As Object, ByVal name As String, Optional ByVal tep As String = Nothing) As List(Of String)
        Dim c = Ctl(f, name)
        Return Answer(Sub() If TypeOf c Is Button Then Press(c) Else c.PerformClick(), Function(d) tep IsNot Nothing AndAlso TypeFile(d, tep))
    End Function

    Private Shared Function DocRtf(ByVal p As String) As String
        Using r As New RichTextBox
            r.Rtf = File.ReadAllText(p)
            Return r.Text
        End Using
    End Function

    ' Plane network: known A, B; new P (1400, 1300), Q (1350, 1700); six angles and four sides, exact.
    Private Shared ReadOnly Goc() As String = {"A B P 63 26 5.8", "B P A 63 26 5.8", "P A B 53 7 48.4", "P B Q 56 18 35.8", "B Q P 67 22 48.5", "Q P B 56 18 35.8"}
    Private Shared ReadOnly Canh() As String = {"A P 500.000", "B P 447.214", "P Q 403.113", "B Q 403.113"}
    Private Shared ReadOnly DiemGoc() As String = {"A 1000.000 1000.000", "B 1000.000 1500.000"}

    ' Traverse A-P-Q-B: angles at P and Q, three sides.
    Private Shared ReadOnly Traverse() As String = {"A P Q 240 15 18.4", "P Q B 292 37 11.5", "A P 500.000", "P Q 403.113", "Q B 403.113"}

    Private Shared Function Luoi(ByVal name As String, ByVal dau As String, ByVal ParamArray dong() As String) As String
        Return TempFile(Tmp, name, {"LUOI MB", dau, "5 2 3 0.01"}.Concat(DiemGoc).Concat(dong).ToArray())
    End Function

    Private Shared Function MoBsmb(ByVal tep As String) As Form
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().BSMB(), "frmBsmb")
        Goi(f, "OpenFileMB", tep)
        Return f
    End Function

    Private Shared ReadOnly KetQua As String = Path.Combine(MyDocs, "KQBSMBPT.doc")

    Private Shared Function BinhSai(ByVal f As Form, ByVal ParamArray nut() As String) As List(Of String)
        If File.Exists(KetQua) Then File.Delete(KetQua)
        Return Answer(Sub() Ctl(f, "Command1").PerformClick(), Function(d) ClickButton(d, nut))
    End Function

    <Theory>
    <InlineData("optVi", "Bảng tọa độ sau b")>
    <InlineData("optEn", "CONSTRAINED NETWORK ADJUSTMENT REPORT")>
    Public Sub BsmbOpensANetworkAndAdjustsIt(ByVal lang As String, ByVal heading As String)
        Dim f = MoBsmb(Luoi("luoi.MB", "2 6 4 0", Goc.Concat(Canh).Concat({"A B P Q"}).ToArray()))
        Assert.Equal("LUOI MB", Ctl(f, "txttenluoi").Text)
        Dim b3 As DataGridView = Ctl(f, "Bang3")
        Assert.Equal("Tuyến 1", b3.Columns(0).HeaderText)
        Assert.Equal("A", b3.Rows(0).Cells(0).Value)
        Ctl(f, lang).Checked = True
        BinhSai(f)
        Dim r = DocRtf(KetQua)
        Assert.Contains(heading, r)
        Assert.Matches("P\s+1400\.000\s+1300\.000", r)
        Assert.Matches("Q\s+1350\.000\s+1700\.000", r)
        Done(f)
    End Sub

    ' The report still open in another program (Word holds the one it was offered last time): the error is shown
    ' and the old report is not offered.
    <Theory>
    <InlineData("optVi")>
    <InlineData("optEn")>
    Public Sub BsmbStopsWhenItsReportIsHeldOpen(ByVal lang As String)
        Dim f = MoBsmb(Luoi("luoi.MB", "2 6 4 0", Goc.Concat(Canh).ToArray()))
        Ctl(f, lang).Checked = True
        File.WriteAllText(KetQua, "{\rtf1 old}")
        Using open As New FileStream(KetQua, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Contains("KQBSMBPT.doc", Assert.Single(CloseDialogs(Sub() Ctl(f, "Command1").PerformClick())))
        End Using
        Done(f)
    End Sub

    <Fact>
    Public Sub BsmbAsksForApproximateCoordinatesWhenItCannotChain()
        ' Angles at the new points only, and the side between them: nothing to start a chain from.
        Dim f = MoBsmb(Luoi("gd.MB", "2 4 1 0", "A P B 296 33 54.2", "B P Q 303 41 24.2", "A Q B 326 18 35.8", "P Q A 326 18 35.8", "P Q 403.113"))
        Dim xy = TempFile(Tmp, "gandung.SL", "2", "P 1400.5 1299.6", "Q 1350.4 1700.3")
        If File.Exists(KetQua) Then File.Delete(KetQua)
        Dim seen = Answer(Sub() Ctl(f, "Command1").PerformClick(), Function(d) ClickButton(d, "Yes") OrElse TypeFile(d, xy))
        Assert.Contains(seen, Function(s) s.Contains("không thể tính toạ độ gần đúng"))
        Dim r = DocRtf(KetQua)
        Assert.Matches("P\s+1400\.000\s+1300\.000", r)
        Done(f)
    End Sub

    <Fact>
    Public Sub BsmbIntersectsFromTheAnglesAtTwoKnownPoints()
        ' Angles at A and at B, both turning from P: P is intersected forward from A and B.
        Dim f = MoBsmb(Luoi("giao.MB", "2 3 0 0", "P A B 53 7 48.4", "P B A 296 33 54.2", "B P A 63 26 5.8"))
        BinhSai(f)
        Assert.Matches("P\s+1400\.000\s+1300\.000", DocRtf(KetQua))
        Done(f)
    End Sub

    <Fact>
    Public Sub BsmbAsksLeftOrRightForASideIntersection()
        ' Sides only: P from A and B lies on one side of A->B; frmTraiPhai (CalviMex's) asks which.
        Dim f = MoBsmb(Luoi("canh.MB", "2 0 5 0", Canh.Concat({"A Q 782.624"}).ToArray()))
        Dim seen = BinhSai(f, "Bên trái")
        Assert.Contains(seen, Function(s) s.StartsWith("Đứng tại điểm"))
        Dim r = DocRtf(KetQua)
        Assert.Matches("P\s+1400\.000\s+1300\.000", r)
        Done(f)
    End Sub

    <Fact>
    Public Sub BsmbRefusesMoreThan40NewPointsInTrialMode()
        Dim sides = Enumerable.Range(1, 41).SelectMany(Function(i) {"A N" & i & " 100.000", "B N" & i & " 100.000"}).ToArray()
        Dim f = MoBsmb(Luoi("trial.MB", "2 0 82 0", sides))
        Dim seen = BinhSai(f)
        Assert.Contains(seen, Function(s) s.Contains("chế độ dùng thử"))
        Assert.False(File.Exists(KetQua))
        Done(f)
    End Sub

    <Theory>
    <InlineData("2 6 4 0", "5 2 3 0.01", "PX", "Điểm PX nhập sai tên")>
    <InlineData("2 6 4 0", "0 2 3 0.01", "P", "Bạn chưa nhập sai số đo góc")>
    Public Sub BsmbChecksItsDataBeforeAdjusting(ByVal dau As String, ByVal sai As String, ByVal ten As String, ByVal message As String)
        Dim lines = {"LUOI MB", dau, sai}.Concat(DiemGoc).Concat(Goc).Concat(Canh.Select(Function(s) s.Replace("A P", "A " & ten))).ToArray()
        Dim f = MoBsmb(TempFile(Tmp, "loi.MB", lines))
        Dim seen = BinhSai(f)
        Assert.Contains(seen, Function(s) s.Contains(message))
        Assert.False(File.Exists(KetQua))
        Done(f)
    End Sub

    <Fact>
    Public Sub BsmbSavesTheNetworkAndReadsHeights()
        Dim f = MoBsmb(Luoi("luu.MB", "2 6 4 0", Goc.Concat(Canh).ToArray()))
        Dim out = Path.Combine(Tmp, "saved.MB")
        ' Held open by another program, the file cannot be written: the error is shown and the form does not claim it.
        File.WriteAllText(out, "")
        Using open As New FileStream(out, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim loi = Answer(Sub() Ctl(f, "tbSaveFile").PerformClick(), Function(d) TypeFile(d, out) OrElse ClickButton(d, "OK"))
            Assert.Contains(loi, Function(s) s.StartsWith("Thông báo: ") AndAlso s.Contains("saved.MB"))
        End Using
        Assert.DoesNotContain("saved.MB", f.Text)
        Assert.True(Ctl(f, "tbSaveFile").Enabled)
        File.Delete(out)
        Ctl(f, "txttenluoi").Text = "LUOI MB, 2"
        Bam(f, "tbSaveFile", out)
        Dim saved = File.ReadAllText(out)
        Assert.Contains("LUOI MB", saved)
        Assert.Matches("B\s+Q\s+56\s+18\s+35", saved)
        ' Opened again, the name comes back whole, comma and all.
        Goi(f, "OpenFileMB", out)
        Assert.Equal("LUOI MB, 2", Ctl(f, "txttenluoi").Text)
        ' Heights of the points, used to reduce the sides: per point, from a file.
        Ctl(f, "Check1").Checked = True
        Ctl(f, "OptTungdiem").Checked = True
        Dim h = TempFile(Tmp, "cao.H", "DO CAO", "A 12.345", "P 15.20", "Q 1 2", "", "B 9")
        Dim seen = Bam(f, "CmdNhapdocao", h)
        Dim g As DataGridView = Ctl(f, "BangNhapdocao")
        Assert.Equal("P", g.Rows(1).Cells(0).Value)
        Assert.Equal("15.20", g.Rows(1).Cells(1).Value)
        Assert.Contains(seen, Function(s) s.Contains("""Q 1 2"" nhập sai định dạng"))
        Assert.Equal(3, g.RowCount)
        Done(f)
    End Sub

    <Theory>
    <InlineData("P A B 53 7 48.4", "A B R 26 33 54.2", "R B P 36 52 11.6", "B P A 63 26 5.8", "P B Q 56 18 35.8")>
    <InlineData("P A B 53 7 48.4", "A B P 63 26 5.8", "B P S 26 33 54.2", "S P A 36 52 11.6", "A P Q 240 15 18.4")>
    Public Sub BsmbClosesTrianglesWithAnAngleMeasuredInParts(ByVal ParamArray angles() As String)
        ' The angle at B (or P) of triangle P-A-B is measured in two parts, and one more angle
        ' follows them at the same station: the chain stops where the triangle closes. Read over a net with sides and a
        ' route, the file without them leaves the side and route tables empty.
        Dim f = MoBsmb(Luoi("kc.MB", "2 6 4 0", Goc.Concat(Canh).Concat({"A B P Q"}).ToArray()))
        Goi(f, "OpenFileMB", Luoi("kl.MB", "2 5 0 0", angles))
        Dim cwd = Environment.CurrentDirectory
        Environment.CurrentDirectory = Tmp
        Try
            Bam(f, "tbKhephinh")
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        Dim r = DocRtf(Path.Combine(Tmp, "Khailuoc.doc"))
        Assert.Matches("P\s+-\s+A\s+-\s+B\s+0\.00", r)
        Assert.Null(CType(Ctl(f, "BangNhapcanhdo"), DataGridView).Rows(0).Cells(0).Value)
        Assert.Null(CType(Ctl(f, "Bang3"), DataGridView).Rows(0).Cells(0).Value)
        Done(f)
    End Sub

    <Fact>
    Public Sub BsmbChecksTraverseRoutes()
        ' Route A-P-Q-B between two known points; its closures are zero for exact data.
        Dim f = MoBsmb(Luoi("tuyen.MB", "2 2 3 0", Traverse.Concat({"A P Q B"}).ToArray()))
        Dim rtf = Path.Combine(MyDocs, "KQKTT.rtf")
        If File.Exists(rtf) Then File.Delete(rtf)
        Ctl(f, "CboCapluoi").Text = "Cấp 1"
        Bam(f, "cmdKiemtraTuyen")
        Dim r = DocRtf(rtf)
        Assert.Contains("LUOI MB", r)
        Assert.Contains("Tuyến 1: , A, P, Q, B", r)
        Assert.Matches("fx = 0\.000", r)
        Done(f)
        ' Without the side P-Q the route cannot be checked.
        f = MoBsmb(Luoi("tuyen2.MB", "2 2 2 0", Traverse.Where(Function(d) d <> "P Q 403.113").Concat({"A P Q B"}).ToArray()))
        Bam(f, "cmdKiemtraTuyen")
        Assert.Contains("kiểm tra được tuyến 1", DocRtf(rtf))
        Done(f)
        ' A route of unknown names between two others leaves the known points where they are.
        f = MoBsmb(Luoi("tuyen3.MB", "2 3 3 0", Traverse.Take(2).Concat({"P A B 53 7 48.4"}).Concat(Traverse.Skip(2)).Concat({"B A P Q B", "X Y Z", "A P Q B"}).ToArray()))
        Bam(f, "cmdKiemtraTuyen")
        Assert.Matches("tuyến 2(.|\n)*Tuyến 3: , A, P, Q, B\s.*\s.*fx = 0\.000", DocRtf(rtf))
        ' A route longer than the first one read keeps its last point.
        Done(f)
        f = MoBsmb(Luoi("tuyen4.MB", "2 3 3 0", Traverse.Take(2).Concat({"P A B 53 7 48.4"}).Concat(Traverse.Skip(2)).Concat({"X Y Z", "A P Q B"}).ToArray()))
        Bam(f, "cmdKiemtraTuyen")
        Assert.Matches("Tuyến 2: , A, P, Q, B\s.*\s.*fx = 0\.000", DocRtf(rtf))
        ' A report still open in another program: the check says so, not opening the old one.
        Using open As New FileStream(rtf, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Contains(Bam(f, "cmdKiemtraTuyen"), Function(m) m.Contains("KQKTT.rtf"))
        End Using
        Done(f)
    End Sub

    ' ---- sld (frmChitiet) ----

    ''' <summary>The entities of the drawing's model space that an action adds, as the host prints them.</summary>
    Private Shared Function Them(ByVal action As Action) As List(Of String)
        Return ThemE(action).Select(Function(en) en.ToString()).ToList()
    End Function

    Private Shared Function ThemE(ByVal action As Action) As List(Of Entity)
        Dim db = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
        Dim added As New List(Of DBObject)
        Dim h As ObjectEventHandler = Sub(o, e) added.Add(e.DBObject)
        AddHandler db.ObjectAppended, h
        Try
            action()
        Finally
            RemoveHandler db.ObjectAppended, h
        End Try
        Return added.OfType(Of Entity)().Where(Function(en) Not en.IsErased AndAlso Not en.OwnerId.IsNull AndAlso TypeOf en.OwnerId.GetObject(OpenMode.ForRead) Is BlockTableRecord AndAlso CType(en.OwnerId.GetObject(OpenMode.ForRead), BlockTableRecord).IsLayout).ToList()
    End Function

    Private Shared Function MoChitiet() As Form
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Chitiet(), "frmChitiet")
        ' Known points: T2 due east of T1.
        Bam(f, "mnuCoordStandard", TempFile(Tmp, "goc.TXT", "T1 1000.000 1000.000 10.000", "T2,1000.000,1100.000,10.000"))
        Return f
    End Function

    <Fact>
    Public Sub SldComputesXyhFromAFieldBookAndExportsIt()
        Dim f = MoChitiet()
        Dim g As DataGridView = Ctl(f, "BangDiemgoc")
        Assert.Equal("T2", g.Rows(1).Cells(0).Value)
        ' Station T1 oriented on T2 (0°); point 1 at 90° 100 m, point 2 at 0° 50 m, zenith 90°.
        Goi(f, "OpenFileSLD", TempFile(Tmp, "do.SL", "tram T1 T2 0.0000 1.450", "1 100.000 90.0000 90.0000 1.450 NHA", "2 50.000 0.0000 90.0000 1.500"))
        Bam(f, "mnuTinhXYH")
        Dim out = Path.Combine(Tmp, "xyh.DAT")
        If File.Exists(out) Then File.Delete(out)
        Bam(f, "mnuXuattepXYH", out)
        Dim t = File.ReadAllLines(out)
        ' Azimuth T1->T2 is 90°: point 1 lies 100 m south of T1, point 2 50 m east, 5 cm lower.
        Assert.Equal("1" & vbTab & "900.000" & vbTab & "1000.000" & vbTab & "10.000" & vbTab & "NHA", t(2))
        Assert.Equal("2" & vbTab & "1000.000" & vbTab & "1050.000" & vbTab & "9.950" & vbTab, t(3))
        ' A point file without codes leaves no code of the points before on its points.
        For Each m In {({"mnuTopconXYZCoord", "0_+T1_ x+1000000_ y+1000000_ z+10000 1A2B"}), ({"mnuCoordStandard", "T1 1000.000 1000.000 10.000"}), ({"mnuSokkiaXYZ", "08TP" & "T1".PadRight(16) & "1000.000 1000.000 10.000"}), ({"mnuSokkiaXYZ", "02TP" & "T1".PadRight(16) & "1000.000 1000.000 10.000 1.450"})}
            g.Rows(0).Cells(4).Value = "NHA"
            Bam(f, m(0), TempFile(Tmp, "ma.TXT", m(1)))
            Assert.Equal({m(0), "T1", ""}, {m(0), CStr(g.Rows(0).Cells(0).Value), "" & g.Rows(0).Cells(4).Value})
        Next
        Done(f)
    End Sub

    <Fact>
    Public Sub SldNeedsTheStationAmongTheKnownPoints()
        Dim f = MoChitiet()
        Goi(f, "OpenFileSLD", TempFile(Tmp, "do2.SL", "tram T9 T2 0.0000 1.450", "1 100.000 90.0000 90.0000 1.450"))
        Dim seen = Bam(f, "mnuTinhXYH")
        Assert.Contains(seen, Function(m) m.EndsWith("Điểm đặt máy T9 chưa có toạ độ"))
        Done(f)
    End Sub

    <Theory>
    <InlineData(False, "INSERT layer=0 1000,900,10 text=""Diemdo Point=1 Elev=10.00 Desc=NHA""")>
    <InlineData(True, "POINT layer=DIEM 1000,900,10")>
    Public Sub SldPlotsThePointsIntoTheDrawing(ByVal rieng As Boolean, ByVal expected As String)
        Dim f = MoChitiet()
        Goi(f, "OpenFileSLD", TempFile(Tmp, "do.SL", "tram T1 T2 0.0000 1.450", "1 100.000 90.0000 90.0000 1.450 NHA", "2 50.000 0.0000 90.0000 1.500"))
        Bam(f, "mnuTinhXYH")
        If rieng Then Ctl(f, "rdPointSingle").Checked = True : Ctl(f, "ChkDiem").Checked = True
        Dim ents = Them(Sub() Bam(f, "mnuHienThi"))
        Assert.Contains(expected, ents)
        Assert.Equal(ents.Distinct(), ents) ' each point once
        Ctl(f, "rdPointAttribute").Checked = True
        Done(f)
    End Sub

    <Theory>
    <InlineData("Topcon SSS")>
    <InlineData("Leica GSI 8")>
    Public Sub SldConvertsCoordinatesBackToRawObservations(ByVal may As String)
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Chitiet(), "frmChitiet")
        Dim slc = TempFile(Tmp, "conv.SLC", "T1 1000.000 1000.000 10.000 MOC", "T2 1000.000 1100.000 10.000", "END", "TRAM T1 T2 1.450 1.500", "1 900.000 1000.000 10.000 1.450 NHA", "2 826.067 1984.757 10.000 1.450")
        Bam(f, "btOpen", slc)
        Dim g1 As DataGridView = Ctl(f, "Grid1")
        Assert.Equal("MOC", g1.Rows(0).Cells(4).Value)
        Dim conv = Path.Combine(MyDocs, "Convert.txt")
        If File.Exists(conv) Then File.Delete(conv)
        Ctl(f, "cboFormat").Text = may
        Bam(f, "btConvert")
        Dim t = File.ReadAllText(conv)
        ' Point 1 lies at 90° from the backsight, 100 m away, level.
        If may = "Topcon SSS" Then
            Assert.Contains("SD      90.0000,90.0000,100.000", t)
            ' The backsight keeps the slope distance's decimals; point 2 at 10°00'59.7" rounds up to 10°01'00".
            Assert.Contains("SD      0.0000,89.5817,100.000", t)
            Assert.Contains("SD      10.0100,", t)
        Else
            Assert.Contains("110001+00000001 21.024+09000000 22.024+09000000 31...0+00100000", t)
        End If
        ' A file whose points carry no code leaves none of the codes before on them.
        Dim g2 As DataGridView = Ctl(f, "Grid2")
        g2.Rows(0).Cells(5).Value = "NHA"
        Bam(f, "btOpen", TempFile(Tmp, "conv2.SLC", "A 1 2 3", "END", "B 1 2 3 1.500"))
        Assert.Equal({"A", "", "B", ""}, {g1.Rows(0).Cells(0).Value, "" & g1.Rows(0).Cells(4).Value, g2.Rows(0).Cells(0).Value, "" & g2.Rows(0).Cells(5).Value})
        Done(f)
    End Sub

    ' ---- rd (frmRaidiem) ----

    Private Shared Function MoRaidiem(ByVal ParamArray lines() As String) As Form
        ' rd keeps its plotting style in the registry: each test starts from the defaults (attribute blocks).
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\App\dpfc-frmRaidiem", False)
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Raidiem(), "frmRaidiem")
        Bam(f, "mnuCoordStandard", TempFile(Tmp, "toado.TXT", lines))
        Return f
    End Function

    <Fact>
    Public Sub RdReadsCoordinatesAndPlotsThem()
        Dim f = MoRaidiem("P1 2345678.123 567890.456 12.345 NHA", "P2 2345700.000 567900.000 13.000")
        Dim g As DataGridView = Ctl(f, "Grid")
        Assert.Equal("P2", g.Rows(1).Cells(0).Value)
        Dim ents = Them(Sub() Bam(f, "cmdRaidiem"))
        Assert.Equal({"INSERT layer=0 567890.456,2345678.123,12.345 text=""Diem do Point=P1 Elev=12.35 Desc=NHA""",
                      "INSERT layer=0 567900,2345700,13 text=""Diem do Point=P2 Elev=13.00 Desc="""}, ents.ToArray())
        Done(f)
    End Sub

    <Theory>
    <InlineData(1, "save.TXT", "save.TXT", "P2 +2345700\.000 +567900\.000 +13\.000")>
    <InlineData(3, "save.GSI", "save.GSI", "\*110002\+0+P2 71\.+\+0+ 81\.\.16\+0+23457000000 82\.\.16\+0+5679000000 83\.\.16\+0+130000")>
    <InlineData(4, "save.XLS", "save.XLS.cells.txt", "A3\tP2\r?\nB3\t2345700\.000")>
    Public Sub RdSavesCoordinates(ByVal loai As Integer, ByVal name As String, ByVal written As String, ByVal expected As String)
        Dim f = MoRaidiem("P1 2345678.123 567890.456 12.345 NHA", "P2 2345700.000 567900.000 13.000")
        Dim out = Path.Combine(Tmp, name)
        For Each old In Directory.GetFiles(Tmp, "save.*")
            File.Delete(old)
        Next
        Dim luu = Function() Answer(Sub() Ctl(f, "mnuSave").PerformClick(), Function(d)
                                                                             If ClickButton(d, "OK") Then Return True
                                                                             AllControls(d).OfType(Of ComboBox)().First(Function(c) c.Text.Contains("(*.TXT)")).SelectedIndex = loai - 1
                                                                             Return TypeFile(d, out)
                                                                         End Function)
        luu()
        Assert.Matches(expected, File.ReadAllText(Path.Combine(Tmp, written)))
        ' Cancelled, the save says nothing; over a text or GSI file held open by another program, the error is shown.
        Assert.DoesNotContain(CloseDialogs(Sub() Ctl(f, "mnuSave").PerformClick()), Function(m) m.StartsWith("Thông báo"))
        Using open As New FileStream(out, FileMode.OpenOrCreate, FileAccess.Read, FileShare.Read)
            If loai < 4 Then Assert.Contains(luu(), Function(m) m.StartsWith("Thông báo: "))
        End Using
        Done(f)
    End Sub

    <Fact>
    Public Sub RdSavesANegativeHeightToGsiOnceWithItsSign()
        Dim f = MoRaidiem("P1 2345678.123 567890.456 -1.500")
        Dim out = Path.Combine(Tmp, "am.GSI")
        File.Delete(out)
        Answer(Sub() Ctl(f, "mnuSave").PerformClick(), Function(d)
                                                          AllControls(d).OfType(Of ComboBox)().First(Function(c) c.Text.Contains("(*.TXT)")).SelectedIndex = 2
                                                          Return TypeFile(d, out)
                                                      End Function)
        Dim lines = File.ReadAllLines(out)
        Assert.Single(lines)
        Assert.EndsWith(" 83..16-0000000000015000", lines(0))
        Done(f)
    End Sub

    <Fact>
    Public Sub RdSplitsTheRoundedElevationOfStyle2()
        Dim f = MoRaidiem("P1 2345678.123 567890.456 12.999 NHA")
        Ctl(f, "rdPointStyle2").Checked = True
        Dim ents = Them(Sub() Bam(f, "cmdRaidiem"))
        Assert.Contains("Elt=13 Elp=.00", ents.Single())
        Done(f)
    End Sub

    <Fact>
    Public Sub RdExportsToExcel()
        Dim f = MoRaidiem("P1 2345678.123 567890.456 12.345 NHA")
        Dim cells = Path.Combine(MyDocs, "Excel.xls.cells.txt")
        If File.Exists(cells) Then File.Delete(cells)
        Bam(f, "ExportExcel")
        Assert.Matches("A2\tP1\r?\nB2\t2345678\.123\r?\nC2\t567890\.456\r?\nD2\t12\.345\r?\nE2\tNHA", File.ReadAllText(cells))
        ' A point file without codes leaves no code of the points before on its points.
        For Each m In {({"mnuTopconXYZCoord", "0_+P3_ x+2345700000_ y+567900000_ z+13000 3C4D"}), ({"mnuCoordStandard", "P3 2345700.000 567900.000 13.000"}), ({"mnuSokkiaXYZ", "08TP" & "P3".PadRight(16) & "2345700.000 567900.000 13.000"}), ({"mnuSokkiaXYZ", "02TP" & "P3".PadRight(16) & "2345700.000 567900.000 13.000 1.450"})}
            Ctl(f, "Grid").Rows(0).Cells(4).Value = "NHA"
            Bam(f, m(0), TempFile(Tmp, "ma.TXT", m(1)))
            Assert.Equal({m(0), "P3", ""}, {m(0), CStr(Ctl(f, "Grid").Rows(0).Cells(0).Value), "" & Ctl(f, "Grid").Rows(0).Cells(4).Value})
        Next
        Done(f)
    End Sub

    <Fact>
    Public Sub RdOpensARecentFile()
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Raidiem(), "frmRaidiem")
        Dim sss = TempFile(Tmp, "moi.SSS", "STN,T1,1.450,MOC", "XYZ,567890.456,2345678.123,12.345", "SS,P9,1.500,NHA", "XYZ,567900.000,2345700.000,13.000", "SS,P10,1.500", "XYZ,567910.000,2345710.000,13.100")
        Goi(f, "OpenFileTOP", sss)
        Dim g As DataGridView = Ctl(f, "Grid")
        Bam(f, "mnuNew")
        Assert.Null(g.Rows(1).Cells(0).Value)
        Dim recent As ToolStripMenuItem = Ctl(f, "RecentToolStripMenuItem")
        Dim item = recent.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) CStr(i.Tag) = sss)
        CloseDialogs(Sub() item.PerformClick())
        Assert.Equal("P9", g.Rows(1).Cells(0).Value)
        Assert.Equal("2345700.000", g.Rows(1).Cells(1).Value)
        ' A shot line without a code keeps its name.
        Assert.Equal("P10", g.Rows(2).Cells(0).Value)
        Done(f)
    End Sub

    ' ---- sd, ncd, TIN, vdm: on points plotted by rd ----

    ''' <summary>Plots these coordinate lines with rd, as attribute blocks or as single points; returns what it added.</summary>
    Private Shared Function Rai(ByVal rieng As Boolean, ByVal ParamArray lines() As String) As List(Of Entity)
        Dim f = MoRaidiem(lines)
        If rieng Then Ctl(f, "rdPointSingle").Checked = True : Ctl(f, "ChkDiem").Checked = True
        Dim ents = ThemE(Sub() Bam(f, "cmdRaidiem"))
        Done(f)
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\App\dpfc-frmRaidiem", False)
        Return ents
    End Function

    ''' <summary>Runs an action with the editor's prompts answered by these lines.</summary>
    Private Shared Function Nhap(ByVal action As Action, ByVal ParamArray lines() As String) As List(Of String)
        Dim old = Editor.Input
        Editor.Input = New StringReader(String.Join(vbLf, lines) & vbLf)
        Try
            Return CloseDialogs(action)
        Finally
            Editor.Input = old
        End Try
    End Function

    Private Shared Function CacHandle(ByVal ents As IEnumerable(Of Entity)) As String
        Return String.Join(" ", ents.Select(Function(en) en.Handle.ToString()))
    End Function

    <Fact>
    Public Sub SdShowsAndUpdatesThePickedPointsAttributes()
        Dim blk = Rai(False, "S1 2345678.123 567890.456 12.345 NHA").OfType(Of BlockReference)().Single()
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Suadiem(), "frmPointSurveyEdit")
        ' The second pick cancelled: the form, hidden for the pick, comes back.
        Nhap(Sub() Ctl(f, "btPointSelect").PerformClick(), blk.Handle.ToString())
        Assert.True(f.Visible)
        Nhap(Sub() Ctl(f, "btPointSelect").PerformClick(), blk.Handle.ToString(), blk.Handle.ToString())
        Assert.True(f.Visible)
        Assert.Equal("S1", Ctl(f, "txtPointName").Text)
        Assert.Equal("12.35", Ctl(f, "txtPointHeight").Text)
        Assert.Equal("NHA", Ctl(f, "txtPointPcode").Text)
        Ctl(f, "txtPointHeight").Text = "13.50"
        Ctl(f, "txtPointPcode").Text = "CAY"
        Ctl(f, "btPointUpdate").PerformClick()
        Dim atts = blk.AttributeCollection.Cast(Of ObjectId)().Select(Function(i) CType(i.GetObject(OpenMode.ForRead), AttributeReference)).ToDictionary(Function(a) a.Tag, Function(a) a.TextString)
        Assert.Equal("13.50", atts("Elev"))
        Assert.Equal("CAY", atts("Desc"))
        Ctl(f, "btPointExit").PerformClick()
        Pump()
        Assert.True(f.IsDisposed OrElse Not f.Visible)
    End Sub

    <Fact>
    Public Sub NcdRaisesThePickedPoints()
        Dim ents = Rai(False, "Z1 1000.000 2000.000 10.000", "Z2 1010.000 2000.000 11.25")
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().NangCaoDo(), "frmZplus")
        Ctl(f, "txtDz").Text = "0.5"
        Nhap(Sub() Ctl(f, "btChon").PerformClick(), CacHandle(ents))
        Assert.Equal({"INSERT layer=0 2000,1000,10.5 text=""Diem do Point=Z1 Elev=10.50 Desc=""",
                      "INSERT layer=0 2000,1010,11.75 text=""Diem do Point=Z2 Elev=11.75 Desc="""},
                     ents.OfType(Of BlockReference)().Select(Function(br) br.ToString()).ToArray())
        Done(f)
    End Sub

    <Fact>
    Public Sub TinTriangulatesPlottedPointsAndVdmDrawsContours()
        ' Four points of a square 10 m wide, heights 10..13: two triangles.
        Dim pts = Rai(True, "A1 0 0 10", "A2 10 0 11", "A3 10 10 12", "A4 0 10 13").OfType(Of DBPoint)().ToList()
        Assert.Equal(4, pts.Count)
        Assert.All(pts, Sub(p) Assert.Equal("DPS-DIEM", p.Layer))
        Dim lines As List(Of Entity) = Nothing
        Nhap(Sub() lines = ThemE(Sub() Call New ClsTIN().SubDTriangulate()), CacHandle(pts))
        Assert.Equal(6, lines.OfType(Of Line)().Count())
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().VeDongMuc(), "frmVeDmuc")
        Ctl(f, "txtHz").Text = "1"
        Dim dm = Them(Sub() Ctl(f, "btVe").PerformClick())
        ' Levels 11 and 12 cross the two triangles (12 only touches the first at a vertex).
        Assert.Equal({"LINE layer=DUONGDONGMUC 0,10,11 5,5,11", "LINE layer=DUONGDONGMUC 5,5,11 3.333,0,11", "LINE layer=DUONGDONGMUC 10,10,12 6.667,0,12"}, dm.ToArray())
        Done(f)
    End Sub

    ' ---- TD / palette / addDBEvents, DLDH: palette sets (forms in the stand-in) ----

    Private Shared Function PaletteSet(ByVal caption As String) As Form
        Return System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Text = caption)
    End Function

    Private Shared Function Tim(Of T As Control)(ByVal c As Control) As T
        Return c.Controls.OfType(Of T)().Concat(c.Controls.Cast(Of Control)().Select(Function(x) Tim(Of T)(x))).FirstOrDefault(Function(x) x IsNot Nothing)
    End Function

    ''' <summary>Takes the plug-in's handlers (of these types) off an event of a stand-in object, so they do not outlive the test.</summary>
    Private Shared Sub BoHandler(ByVal o As Object, ByVal eventName As String, ByVal ParamArray owners() As Type)
        Dim fld = o.GetType().GetField(eventName, BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim d = CType(fld.GetValue(o), [Delegate])
        If d Is Nothing Then Exit Sub
        Dim keep = d.GetInvocationList().Where(Function(x) Not owners.Contains(x.Method.DeclaringType)).ToArray()
        fld.SetValue(o, [Delegate].Combine(keep))
    End Sub

    Private Shared Sub BoPalette()
        Dim ps = GetType(ClsTIN).GetField("myPaletteSet", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim f = CType(ps.GetValue(Nothing), Form)
        If f IsNot Nothing Then f.Dispose()
        ps.SetValue(Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub TdPaletteTriangulatesAndAddDbEventsMirrorsTheDrawing()
        BoPalette()
        Dim tin As New ClsTIN
        Dim db = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
        Try
            tin.PolyFaceTriangulate()
            Dim ps = PaletteSet("XÂY DỰNG LƯỚI TAM GIÁC")
            Assert.NotNull(Tim(Of UserControlTranferZoneDraw)(ps))
            Dim uc = Tim(Of UserControlTIN)(ps)
            ' Its button runs the same triangulation as TG.
            Dim pts = Rai(True, "B1 0 0 10", "B2 10 0 11", "B3 0 10 12").OfType(Of DBPoint)().ToList()
            Dim lines As List(Of Entity) = Nothing
            Nhap(Sub() lines = ThemE(Sub() Ctl(uc, "btTaoLuoi").PerformClick()), CacHandle(pts))
            Assert.Equal(3, lines.OfType(Of Line)().Count())
            ' addDBEvents: what is added to the drawing shows in the palette's tree, and goes when erased.
            tin.addDBEvents()
            Dim tree As TreeView = Ctl(uc, "TreeView1")
            Dim pt = Rai(True, "B4 5 5 13").OfType(Of DBPoint)().Single()
            Dim key = pt.ObjectId.ToString()
            Assert.Contains(tree.Nodes.Cast(Of TreeNode)(), Function(n) CStr(n.Tag) = key AndAlso n.Text.EndsWith("DBPoint"))
            Using tr = db.TransactionManager.StartTransaction()
                tr.GetObject(pt.ObjectId, OpenMode.ForWrite).Erase()
                tr.Commit()
            End Using
            Assert.DoesNotContain(tree.Nodes.Cast(Of TreeNode)(), Function(n) CStr(n.Tag) = key)
        Finally
            For Each ev In {"ObjectAppended", "ObjectErased", "ObjectReappended", "ObjectUnappended"}
                BoHandler(db, ev, GetType(ClsTIN))
            Next
            BoPalette()
        End Try
    End Sub

    <Fact>
    Public Sub PaletteCommandShowsTheTinPalette()
        BoPalette()
        Try
            Call New ClsTIN().palette()
            Assert.NotNull(Tim(Of UserControlTIN)(PaletteSet("My Palette")))
        Finally
            BoPalette()
        End Try
    End Sub

    <Fact>
    Public Sub DldhKeepsImportedPointsInTheDrawing()
        Dim docs = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager
        Dim doc = docs.MdiActiveDocument
        Dim desk = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Directory.CreateDirectory(desk)
        Dim saved = Path.Combine(desk, doc.Name)
        If File.Exists(saved) Then File.Delete(saved)
        Dim ph As New PaletteHelper
        Try
            ph.DoIt()
            Dim ps = PaletteSet("DỮ LIỆU ĐỊA HÌNH")
            Dim p1 = Tim(Of Palette1)(ps)
            Dim tree As TreeView = Ctl(p1, "TreeView1")
            ' Add model M1 (Palette2), then import two points into its survey-point category.
            tree.SelectedNode = tree.Nodes(PaletteConstants.Be_mat_dia_hinh_M)
            Ctl(p1, "mnuThemMoHinh").PerformClick()
            Dim p2 = Tim(Of Palette2)(PaletteSet("Thêm mô hình"))
            Ctl(p2, "txtNameTIN").Text = "M1"
            Ctl(p2, "btSave").PerformClick()
            Dim diemdo As MyTreeNode = tree.Nodes(PaletteConstants.Be_mat_dia_hinh_M).Nodes("M1").Nodes(PaletteConstants.Diem_do)
            Assert.Equal(6, diemdo.Parent.Nodes.Count)
            Dim ntd = TempFile(Tmp, "diem.ntd", "HEADER", "POLE" & vbTab & "P1" & vbTab & "2345678.123" & vbTab & "567890.456" & vbTab & "12.345" & vbTab & "TREE",
                          "POLE" & vbTab & "P2" & vbTab & "2345700.000" & vbTab & "567900.000" & vbTab & "13.000" & vbTab & "NHA")
            ' What mnuNhapNtd does with the file its dialog gives.
            For Each p As PointSurvey In PaletteHelper.ImportDataFromNtdFile(ntd)
                PaletteHelper.CreateTreeNodeData(p, Ctl(p1, "ContextMenuItemDiemdo"), diemdo)
            Next
            Assert.Equal(2, diemdo.Nodes.Count)
            ' The imported file is let go, so it can be saved again.
            File.AppendAllText(ntd, "")
            ' The document closes: the points go into its dictionary and it is saved.
            Dim closing = GetType(PaletteHelper).GetMethod("OnDocumentToBeDestroyed", Flags)
            closing.Invoke(ph, {docs, New Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs(doc)})
            Assert.True(File.Exists(saved))
            ' DLDH again on this drawing rebuilds the tree from what was kept in it.
            CloseDialogs(Sub() ph.DoIt())
            Dim tree2 As TreeView = Ctl(Tim(Of Palette1)(PaletteSet("DỮ LIỆU ĐỊA HÌNH")), "TreeView1")
            Assert.NotSame(tree, tree2)
            Dim back = tree2.Nodes(PaletteConstants.Be_mat_dia_hinh_M).Nodes("M1").Nodes(PaletteConstants.Diem_do).Nodes
            Assert.Equal({"P1", "P2"}, back.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            Assert.Equal("13.000", CType(back(1).Tag, PointSurvey).PointH)
            Assert.Equal("NHA", New ClsSurveyPoint("P2", 2345700, 567900, 13, "NHA").PointCode)
            ' DLDH once more while the palette stands: no second set of handlers, no second palette.
            Dim palettes = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Count(Function(x) x.Text = "DỮ LIỆU ĐỊA HÌNH")
            CloseDialogs(Sub() ph.DoIt())
            Assert.Equal(palettes, System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Count(Function(x) x.Text = "DỮ LIỆU ĐỊA HÌNH"))
            Dim created = CType(docs.GetType().GetField("DocumentCreated", Flags).GetValue(docs), [Delegate])
            Assert.Equal(1, created.GetInvocationList().Count(Function(x) x.Method.DeclaringType Is GetType(PaletteHelper)))
        Finally
            For Each ev In {"DocumentCreated", "DocumentActivated", "DocumentToBeDestroyed"}
                BoHandler(docs, ev, GetType(PaletteHelper))
            Next
            For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text = "DỮ LIỆU ĐỊA HÌNH" OrElse x.Text = "Thêm mô hình").ToList()
                f.Dispose()
            Next
            GetType(PaletteHelper).GetField("guiList", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        End Try
    End Sub

    ' ---- tsl, and the commands that open their forms in the host ----

    <Fact>
    Public Sub TslOpensCalviMexsDownloadFormAndRefusesABadPort()
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().TrutSL(), "frmTrutsl")
        Assert.IsType(Of CalviMex.frmTrutsl)(f)
        Assert.Equal("9600", Ctl(f, "cboBaudRate").Text)
        Ctl(f, "cboPortName").Text = "COM99"
        Dim seen = Bam(f, "cmdDownload")
        Assert.Contains(seen, Function(m) m.Contains("cổng COM"))
        Done(f)
    End Sub

    <Theory>
    <InlineData("sd", "form: frmPointSurveyEdit")>
    <InlineData("ncd", "form: frmZplus")>
    <InlineData("vdm", "form: frmVeDmuc")>
    <InlineData("tkdc", "form: frmTkdc")>
    <InlineData("TD", "XÂY DỰNG LƯỚI TAM GIÁC")>
    <InlineData("palette", "My Palette")>
    <InlineData("DLDH", "DỮ LIỆU ĐỊA HÌNH")>
    Public Sub CommandsOpenTheirFormsInTheHost(ByVal command As String, ByVal shown As String)
        Dim out = RunHost(command)
        Assert.Contains(shown, out)
        Assert.DoesNotContain("Error", out)
    End Sub

End Class
