' Coordinate conversions, GPS reports, field books, field data and point utilities,
' each run through its form as frmDocument's menus open it.
Imports System.Globalization
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports CalviMex

''' <summary>
''' Each test opens a form from a menu of the document that Doc returns, using ByMenu. TypeIn feeds
''' it a file written by TempFile, and CloseDialogs runs an action and returns the message texts it
''' raised, as "caption: text". Results come from the form's grids, from d.rtfText or from files
''' under Reports. Most tests read them before Done(f) and assert afterwards, so a failing assertion
''' cannot skip Done.
''' </summary>
Public Class ConversionTests

    ''' <summary>
    ''' Holds the input files the tests write with TempFile; the compass test uses a subfolder of
    ''' it.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "conversion-tests")
    ''' <summary>
    ''' A fixed report folder under My Documents that the forms write to and the tests read from. It
    ''' outlives each run, so tests that check a file there delete it first or read one the action
    ''' has just rewritten.
    ''' </summary>
    Private Shared ReadOnly Reports As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex")

    ''' <summary>The numbers on the report line that holds this text.</summary>
    Private Shared Function Row(ByVal report As String, ByVal key As String) As Double()
        ' Splits on line feeds only. First throws when no line holds the key, so a missing row
        ' fails the test at the lookup rather than at a later index.
        Dim line = report.Split(ControlChars.Lf).First(Function(l) l.Contains(key))
        ' Only numbers with a decimal point count, so names, counts and whole degrees and minutes
        ' are skipped: after key "|P1", "21 01 30.1234 105 48 12.3456" gives {30.1234, 12.3456}. A
        ' comma-decimal number would not match at all.
        Return Regex.Matches(line.Substring(line.IndexOf(key) + key.Length), "-?\d+\.\d+").Cast(Of Match)().Select(Function(m) Double.Parse(m.Value, CultureInfo.InvariantCulture)).ToArray()
    End Function

    ' ---- Chuyển đổi ----

    <Fact>
    Public Sub PlaneSimilarityTakesTableTwoIntoSystemOne()
        Dim d = Doc()
        ' ByMenu returns Object; the cast gives typed access to the form's menu items, tables and
        ' buttons.
        Dim f = CType(ByMenu(d.mnuChuyendoiXY, "frmCDXY"), frmCDXY)
        ' System 2 is system 1 shifted by (-500, -1500): P must land at (1050, 2050).
        Dim p = TempFile(Folder, "cdxy.sl", "CD, XY", "3 4", "A 1000.000 2000.000", "B 1100.000 2000.000", "C 1000.000 2100.000",
                    "A 500.000 500.000", "B 600.000 500.000", "C 500.000 600.000", "P 550.000 550.000")
        ' Table 2 takes the four rows after the three of table 1, in file order, so P, listed
        ' last, lands in row 3.
        TypeIn(p, Sub() f.mnudocsolieututep.PerformClick())
        Assert.Equal("P", f.MFCTable2.Rows(3).Cells(0).Value)
        ' The offer to show the result is raised as a message, which CloseDialogs answers and
        ' hands back for the last assertion.
        Dim msgs = CloseDialogs(Sub() f.Command1.PerformClick())
        Dim t = d.rtfText.Text
        Done(f)
        Assert.Contains("1050.000", t)
        Assert.Contains("2050.000", t)
        Assert.Contains("Thông báo: Bạn có muốn xem kết quả trên nền phần mềm Word không?", msgs)
    End Sub

    ''' <summary>
    ''' The counts line "3 4" promises three rows for table 1 and four for table 2, but only one row
    ''' follows, so loading must stop with a format error.
    ''' </summary>
    <Fact>
    Public Sub PlaneSimilarityRefusesAFileOfTheWrongShape()
        Dim f = CType(ByMenu(Doc().mnuChuyendoiXY, "frmCDXY"), frmCDXY)
        Dim p = TempFile(Folder, "bad.sl", "CDXY", "3 4", "A 1000.000 2000.000")
        Dim msgs = TypeIn(p, Sub() f.mnudocsolieututep.PerformClick())
        Done(f)
        ' The first message TypeIn returns is left out; the format error must then be the only
        ' one.
        Assert.Equal({"Thông báo lỗi: Tệp số liệu nhập không đúng định dạng."}, msgs.Skip(1))
    End Sub

    ' A coordinate that is not a number (the letter O typed for a zero), or fewer rows in table 2 than common points
    ' in table 1, stops the conversion with a message and writes no report.
    <Theory>
    <InlineData("mnuChuyendoiXY", "3 4|A 1000 2000|B 1100 2000|C 1000 21OO|A 500 500|B 600 500|C 500 600|P 550 550")>
    <InlineData("mnuChuyendoiXY", "3 2|A 1000 2000|B 1100 2000|C 1000 2100|A 500 500|B 600 500")>
    <InlineData("mnuChuyendoiXYZ", "4 5|A 100 200 300|B 110 200 300|C 100 22O 300|D 100 200 340|A 0 0 0|B 10 0 0|C 0 20 0|D 0 0 40|P 15 25 35")>
    <InlineData("mnuChuyendoiXYZ", "4 3|A 100 200 300|B 110 200 300|C 100 220 300|D 100 200 340|A 0 0 0|B 10 0 0|C 0 20 0")>
    Public Sub SimilarityRefusesABadOrMissingCoordinate(ByVal item As String, ByVal data As String)
        ' item names both the menu and, through the If, which of the two similarity forms opens. f
        ' stays Object, so its controls are found by name with Ctl.
        Dim f = ByMenu(Menu(item), If(item = "mnuChuyendoiXY", "frmCDXY", "frmCDXYZ"))
        ' "CD" becomes the header line and each '|' piece a line of its own: with "3 4", three
        ' table-1 rows and four table-2 rows follow.
        TypeIn(TempFile(Folder, "badxy.sl", {"CD"}.Concat(data.Split("|"c)).ToArray()), Sub() CType(Ctl(f, "mnudocsolieututep"), ToolStripMenuItem).PerformClick())
        ' Command1 runs the conversion; the letter O in "21OO" or "22O", or the short table 2,
        ' must be caught there rather than at load.
        Dim msgs = CloseDialogs(Sub() CType(Ctl(f, "Command1"), Button).PerformClick())
        Done(f)
        ' The list must hold the calculation error alone; an offer to show a result would add a
        ' second entry.
        Assert.Equal({"Thông báo lỗi: Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu."}, msgs)
    End Sub

    ' Each conversion while its report is held open elsewhere (as Word holds the report it was offered last time):
    ' the error is shown once, and the old report is neither loaded nor offered as this run's result.
    <Theory>
    <InlineData("mnuChuyendoiXY", "frmCDXY", "mnudocsolieututep", "KQCDXY.doc", "CDXY|3 4|A 1000 2000|B 1100 2000|C 1000 2100|A 500 500|B 600 500|C 500 600|P 550 550")>
    <InlineData("mnuChuyendoiXYZ", "frmCDXYZ", "mnudocsolieututep", "KQCDXYZ.doc", "CDXYZ|4 5|A 100 200 300|B 110 200 300|C 100 220 300|D 100 200 340|A 0 0 0|B 10 0 0|C 0 20 0|D 0 0 40|P 15 25 35")>
    <InlineData("mnuChuyendoiBLXY", "frmCDBLXY", "mnudocsolieututep", "KQCDBLXY.kq", "Test BL|P1 21 01 30.1234 105 48 12.3456")>
    <InlineData("mnuChuyendoiBLXY", "frmCDBLXY", "mnudocsolieututep", "KQCDBLXY.doc", "Test BL|P1 21 01 30.1234 105 48 12.3456")>
    <InlineData("mnuChuyendoiBLHXYZ", "frmCDBLHXYZ", "tbOpenFile", "KQCDBLHXYZ.KQ", "Mo ta|P1 21 01 30.1234 105 48 12.3456 25.123")>
    <InlineData("mnuChuyendoiBLHXYZ", "frmCDBLHXYZ", "tbOpenFile", "KQCDBLHXYZ.doc", "Mo ta|P1 21 01 30.1234 105 48 12.3456 25.123")>
    <InlineData("mnuChuyenXYgiuacacmuichieu", "frmCDMuichieu", "tbOpenFile", "KQCDMuichieu.doc", "Mo ta|P1 2326000.000 589000.000")>
    <InlineData("mnuCDWGS84VN2000", "frmCDWGS84VN2000", "mnuOpenFile", "KQCDWGS84VN2000.doc", "WGS84 (BL)|P1 21 01 30.1234 105 48 12.3456")>
    Public Sub ALockedReportStopsTheConversion(ByVal item As String, ByVal form As String, ByVal open As String, ByVal report As String, ByVal data As String)
        Dim d = Doc()
        Dim f As Object = ByMenu(Menu(item), form)
        Dim o = Ctl(f, open)
        ' The open control is a split button on some forms, run with PerformButtonClick, and a
        ' plain menu item on others; o is Object, so both calls bind late.
        TypeIn(TempFile(Folder, "locked.sl", data.Split("|"c)), Sub() If TypeOf o Is ToolStripSplitButton Then o.PerformButtonClick() Else o.PerformClick())
        ' Matches the output format to the report named in the case: rich text for .doc, plain
        ' text for the .kq and .KQ results.
        mdString.FormatFile = If(report.EndsWith(".doc"), "RichTextFormat", "Text")
        ' Cleared so the final check sees only what this run put into the document.
        d.rtfText.Text = ""
        Dim p = Path.Combine(Reports, report)
        ' Writes a stale rich-text report whose words "old report" must not reach rtfText.
        File.WriteAllText(p, "{\rtf1 old report\par}")
        Dim msgs As List(Of String)
        ' FileShare.Read admits other readers but refuses any writer, so the form's write to this
        ' report fails while the Using block holds it.
        Using held As New FileStream(p, FileMode.Open, FileAccess.Read, FileShare.Read)
            msgs = CloseDialogs(Sub()
                                    ' Only the WGS84-VN2000 form needs a target system and zone
                                    ' meridian before Command1; TryCast leaves w Nothing for the
                                    ' other forms. Setting them inside the action lets
                                    ' CloseDialogs catch any message they raise.
                                    Dim w = TryCast(f, frmCDWGS84VN2000)
                                    If w IsNot Nothing Then w.txtDomoi.Text = "105" : w.txtPhutmoi.Text = "45" : w.cboHemoi.Text = "VN2000 (XY)"
                                    CType(Ctl(f, "Command1"), Button).PerformClick()
                                End Sub)
        End Using
        Done(f)
        ' Assert.Single fails on zero or several messages and returns the one there is, which must
        ' name the report file.
        Assert.Contains(report, Assert.Single(msgs))
        Assert.DoesNotContain("old report", d.rtfText.Text)
    End Sub

    ''' <summary>
    ''' Four common points, A to D, fix the seven parameters; P, present only in table 2, is the
    ''' point converted.
    ''' </summary>
    <Fact>
    Public Sub SevenParametersTakeTableTwoIntoSystemOne()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuChuyendoiXYZ, "frmCDXYZ"), frmCDXYZ)
        ' System 1 = system 2 + (100, 200, 300): P (15, 25, 35) must become (115, 225, 335).
        Dim p = TempFile(Folder, "cdxyz.sl", "CD, XYZ", "4 5", "A 100.000 200.000 300.000", "B 110.000 200.000 300.000", "C 100.000 220.000 300.000", "D 100.000 200.000 340.000",
                    "A 0.000 0.000 0.000", "B 10.000 0.000 0.000", "C 0.000 20.000 0.000", "D 0.000 0.000 40.000", "P 15.000 25.000 35.000")
        TypeIn(p, Sub() f.mnudocsolieututep.PerformClick())
        ' The messages are not checked here, only the converted coordinates in the document.
        CloseDialogs(Sub() f.Command1.PerformClick())
        Dim t = d.rtfText.Text
        Done(f)
        ' The expected values are matched as text, so the report must print them with three
        ' decimals.
        Assert.Contains("115.000", t)
        Assert.Contains("225.000", t)
        Assert.Contains("335.000", t)
    End Sub

    ''' <summary>
    ''' The data is generated: table 1 is computed from table 2 by a known transform, and P must
    ''' come back within 2 mm of its computed target.
    ''' </summary>
    <Fact>
    Public Sub SevenParametersWithRotationReturnTheTargets()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuChuyendoiXYZ, "frmCDXYZ"), frmCDXYZ)
        ' System 1 made from system 2 by shifts (100, 200, 300), small rotations (2, -3, 4)e-5 rad
        ' about X, Y, Z and a scale of 1 + 1e-5, in the small-angle form the form's report uses.
        Dim pts = {New Double() {0, 0, 0}, New Double() {1000, 0, 0}, New Double() {0, 1000, 0}, New Double() {0, 0, 1000}, New Double() {500, 300, 200}}
        ' ex, ey and ez are the rotations about X, Y and Z in radians; m is the scale change.
        Dim ex = 0.00002, ey = -0.00003, ez = 0.00004, m = 0.00001
        ' Worked example for D (0, 0, 1000): X = 100 + 1.00001 × 0.03 ≈ 100.030, Y = 200 + 1.00001
        ' × 0.02 ≈ 200.020, Z = 300 + 1.00001 × 1000 = 1300.010.
        Dim one = pts.Select(Function(q) New Double() {100 + (1 + m) * (q(0) + ez * q(1) - ey * q(2)), 200 + (1 + m) * (-ez * q(0) + q(1) + ex * q(2)), 300 + (1 + m) * (ey * q(0) - ex * q(1) + q(2))}).ToArray()
        Dim names = {"A", "B", "C", "D", "P"}
        ' Six decimals keep input rounding far below the 2 mm tolerance, and the invariant culture
        ' writes dots on any locale.
        Dim fmt = Function(n As String, q As Double()) n & " " & String.Join(" ", q.Select(Function(v) v.ToString("0.000000", CultureInfo.InvariantCulture)))
        Dim lines As New List(Of String) From {"CDXYZ", "4 5"}
        ' Table 1 gets only A to D, in system 1.
        For i = 0 To 3 : lines.Add(fmt(names(i), one(i))) : Next
        ' Table 2 gets all five points in system 2, matching the counts line "4 5".
        For i = 0 To 4 : lines.Add(fmt(names(i), pts(i))) : Next
        TypeIn(TempFile(Folder, "rot.sl", lines.ToArray()), Sub() f.mnudocsolieututep.PerformClick())
        CloseDialogs(Sub() f.Command1.PerformClick())
        Dim t = d.rtfText.Text
        Done(f)
        ' The first three decimals on P's row are skipped; the next three are taken as P's X, Y, Z
        ' in system 1.
        Dim got = Row(t, " P ").Skip(3).ToArray()
        ' For P (500, 300, 200) the target is about (600.023, 499.987, 499.981), each allowed
        ' ±0.002.
        For k = 0 To 2
            Assert.InRange(got(k), one(4)(k) - 0.002, one(4)(k) + 0.002)
        Next
    End Sub

    ''' <summary>
    ''' Converts geodetic B, L to plane X, Y, then feeds that X, Y back and expects the seconds to
    ''' return to three decimals.
    ''' </summary>
    <Fact>
    Public Sub BLToGaussXYAndBackReturnsThePoint()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuChuyendoiBLXY, "frmCDBLXY"), frmCDBLXY)
        ' P3 repeats P1 with a negative latitude, for the southern hemisphere.
        Dim p = TempFile(Folder, "bl.sl", "Test BL", "P1 21 01 30.1234 105 48 12.3456", "P2 21 02 00.0000 105 49 00.0000", "P3 -21 01 30.1234 105 48 12.3456")
        TypeIn(p, Sub() f.mnudocsolieututep.PerformClick())
        ' The form picks the direction from the file's rows: B, L rows check OptBLXY.
        Assert.True(f.OptBLXY.Checked)
        ' The central meridian, typed as degrees and minutes.
        f.txtKinhdo.Text = "105 00"
        ' Plain text, so report rows can be found by "|P1" in rtfText.
        mdString.FormatFile = "Text"
        CloseDialogs(Sub() f.Command1.PerformClick())
        Dim xy = Row(d.rtfText.Text, "|P1")
        ' A point at 21°01' north lies about 2 326 km from the equator, and 105°48' is about 83 km
        ' east of the 105° meridian. With the 500 000 offset, Y comes to about 583 000.
        Assert.InRange(xy(0), 2320000, 2340000)
        Assert.InRange(xy(1), 580000, 590000)
        ' A southern latitude "-21 01 30.1234" mirrors P1 across the equator.
        Assert.Equal({0.0, 0.0}, Row(d.rtfText.Text, "|P3").Zip({-xy(0), xy(1)}, Function(g, w) Math.Round(g - w, 2)))
        f.WindowState = FormWindowState.Normal
        ' The X and Y just computed, written with the invariant culture so the file keeps dots.
        p = TempFile(Folder, "xy.sl", "Test XY", "P1 " & xy(0).ToString(CultureInfo.InvariantCulture) & " " & xy(1).ToString(CultureInfo.InvariantCulture))
        TypeIn(p, Sub() f.mnudocsolieututep.PerformClick())
        ' An X, Y file switches the direction to OptXYBL.
        Assert.True(f.OptXYBL.Checked)
        CloseDialogs(Sub() f.Command1.PerformClick())
        Dim t = d.rtfText.Text
        Done(f)
        Dim bl = Row(t, "|P1")
        ' Row keeps only decimals, so bl holds the latitude and longitude seconds; agreeing to
        ' three places means within 0.0005".
        Assert.Equal(30.1234, bl(0), 3)
        Assert.Equal(12.3456, bl(1), 3)
    End Sub

    ''' <summary>
    ''' Converts B, L, h to geocentric X, Y, Z and compares the result with the closed formula. The
    ''' points are one north-east point and two spellings of one south-west point.
    ''' </summary>
    <Fact>
    Public Sub BLHToXYZMatchesTheClosedFormula()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuChuyendoiBLHXYZ, "frmCDBLHXYZ"), frmCDBLHXYZ)
        Dim p = TempFile(Folder, "blh.sl", "Mo ta", "P1 21 01 30.1234 105 48 12.3456 25.123", "P2 20 00 00.0000 106 00 00.0000 100.000",
                         "P3 -21 30 15.5 -0 30 00 50", "P4 -21 -30 -15.5 -0 -30 -00 50")
        ' This form opens files through a split button, so its button part is clicked.
        TypeIn(p, Sub() f.tbOpenFile.PerformButtonClick())
        f.CboEllips.Text = "WGS-84"
        mdString.FormatFile = "RichTextFormat"
        CloseDialogs(Sub() f.Command1.PerformClick())
        Dim t = d.rtfText.Text
        Done(f)
        ' P2's row starts with three decimals, its two seconds 00.0000 and its height 100.000, so
        ' Skip(3) leaves X, Y, Z.
        Dim got = Row(t, " P2 ").Skip(3).ToArray()
        ' X = (N + h) cos B cos L, Y = (N + h) cos B sin L, Z = (N (1 - e²) + h) sin B on WGS-84, for P2.
        Dim a = 6378137.0, e2 = 0.00669437999014, b = 20 * Math.PI / 180, l = 106 * Math.PI / 180
        ' N is the prime vertical radius. For B = 20° it is about 6 380 636 m, giving P2 X ≈ -1
        ' 652 700, Y ≈ 5 763 700 and Z ≈ 2 167 700.
        Dim n = a / Math.Sqrt(1 - e2 * Math.Sin(b) ^ 2)
        ' Each axis must agree within 2 mm.
        Assert.InRange(got(0), (n + 100) * Math.Cos(b) * Math.Cos(l) - 0.002, (n + 100) * Math.Cos(b) * Math.Cos(l) + 0.002)
        Assert.InRange(got(1), (n + 100) * Math.Cos(b) * Math.Sin(l) - 0.002, (n + 100) * Math.Cos(b) * Math.Sin(l) + 0.002)
        Assert.InRange(got(2), (n * (1 - e2) + 100) * Math.Sin(b) - 0.002, (n * (1 - e2) + 100) * Math.Sin(b) + 0.002)
        ' South and west: "-21 30 15.5" as typed and "-21 -30 -15.5" as the report writes it are both -21°30'15.5"; "-0 30 00" is -0.5°.
        b = -(21 + 30 / 60 + 15.5 / 3600) * Math.PI / 180 : l = -0.5 * Math.PI / 180 : n = a / Math.Sqrt(1 - e2 * Math.Sin(b) ^ 2)
        ' The expected X, Y, Z for P3 and P4, both at height 50.
        Dim want = {(n + 50) * Math.Cos(b) * Math.Cos(l), (n + 50) * Math.Cos(b) * Math.Sin(l), (n * (1 - e2) + 50) * Math.Sin(b)}
        For Each key In {" P3 ", " P4 "}
            Assert.Equal({0.0, 0.0, 0.0}, Row(t, key).Skip(3).Zip(want, Function(g, w) Math.Round(g - w, 2)))
        Next
    End Sub

    ''' <summary>
    ''' Converts WGS-84 B, L to VN2000 X, Y in a 3° zone on the 105°45' meridian, then back, and
    ''' expects the original degrees, minutes and seconds.
    ''' </summary>
    <Fact>
    Public Sub WGS84BLToVN2000XYAndBackReturnsThePoint()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuCDWGS84VN2000, "frmCDWGS84VN2000"), frmCDWGS84VN2000)
        Dim p = TempFile(Folder, "w.bl", "WGS84 (BL)", "P1 21 01 30.1234 105 48 12.3456", "P2 21 02 00.0000 105 49 00.0000")
        TypeIn(p, Sub() f.mnuOpenFile.PerformButtonClick())
        ' The file's first line chooses the source system.
        Assert.Equal("WGS84 (BL)", f.cboHecu.Text)
        ' Choosing the zone converts at once, as "Chuyển đổi" does.
        CloseDialogs(Sub()
                         f.cboHemoi.Text = "VN2000 (XY)"
                         f.txtDomoi.Text = "105" : f.txtPhutmoi.Text = "45" : f.CboMuichieumoi.Text = "3*"
                         f.Command1.PerformClick()
                     End Sub)
        ' For a B, L table, columns 3 and 4 take the converted X and Y. They are read as text so
        ' the next file gets them unchanged.
        Dim x = CStr(f.Table1.Rows(0).Cells(3).Value), y = CStr(f.Table1.Rows(0).Cells(4).Value)
        Assert.InRange(Val(x), 2320000, 2340000)
        ' 105°48' is only 3' east of 105°45', about 5 km, so Y stays within 10 km of 500 000.
        Assert.InRange(Val(y), 500000, 510000)
        p = TempFile(Folder, "v.xy", "VN2000 (XY)", "P1 " & x & " " & y)
        TypeIn(p, Sub() f.mnuOpenFile.PerformButtonClick())
        CloseDialogs(Sub()
                         f.cboHemoi.Text = "WGS84 (BL)"
                         ' The return trip sets the zone on the source fields, since X, Y are now
                         ' the input.
                         f.txtDocu.Text = "105" : f.txtPhutcu.Text = "45" : f.CboMuichieucu.Text = "3*"
                         f.Command1.PerformClick()
                     End Sub)
        Dim b = CStr(f.Table1.Rows(0).Cells(3).Value), l = CStr(f.Table1.Rows(0).Cells(4).Value)
        Done(f)
        ' With spaces removed, "21 01 30.1234" reads as 210130.1234, so one comparison covers
        ' degrees, minutes and seconds.
        Assert.Equal(210130.1234, Val(b.Replace(" ", "")), 3)
        Assert.Equal(1054812.3456, Val(l.Replace(" ", "")), 3)
    End Sub

    ''' <summary>
    ''' Converts a B, L, H point with the Geotool parameter set to X, Y, H and back, and expects the
    ''' 10 m height to return within 0.005 m.
    ''' </summary>
    <Fact>
    Public Sub GeotoolParametersThereAndBackKeepTheHeight()
        Dim f = CType(ByMenu(Doc().mnuCDWGS84VN2000, "frmCDWGS84VN2000"), frmCDWGS84VN2000)
        TypeIn(TempFile(Folder, "g.blh", "WGS84 (BLH)", "P1 21 01 30.1234 105 48 12.3456 10.000"), Sub() f.mnuOpenFile.PerformButtonClick())
        ' The Geotool set's way back must undo its scale change, which moves a point along its
        ' radius and so shows in the height (0.24 m when it is applied twice).
        CloseDialogs(Sub()
                         f.optTSBTNMT.Checked = True
                         f.cboHemoi.Text = "VN2000 (XYH)"
                         f.txtDomoi.Text = "105" : f.txtPhutmoi.Text = "45" : f.CboMuichieumoi.Text = "3*"
                         f.Command1.PerformClick()
                     End Sub)
        ' Columns 4 to 6 hold the converted X, Y, H, joined into the next file's row.
        Dim xyh = String.Join(" ", Enumerable.Range(4, 3).Select(Function(c) CStr(f.Table1.Rows(0).Cells(c).Value)))
        TypeIn(TempFile(Folder, "g.xyh", "VN2000 (XYH)", "P1 " & xyh), Sub() f.mnuOpenFile.PerformButtonClick())
        CloseDialogs(Sub()
                         f.cboHemoi.Text = "WGS84 (BLH)"
                         f.txtDocu.Text = "105" : f.txtPhutcu.Text = "45" : f.CboMuichieucu.Text = "3*"
                         f.Command1.PerformClick()
                     End Sub)
        ' Column 6 holds the height after the way back.
        Dim h = Val(f.Table1.Rows(0).Cells(6).Value)
        Done(f)
        Assert.Equal(10.0, h, 2)
    End Sub

    ''' <summary>
    ''' Three input kinds must reach the same B, L, H table: decimal degrees, a tab-separated
    ''' waypoint listing and a GPX file.
    ''' </summary>
    <Fact>
    Public Sub DecimalLatLonAndGarminWaypointsLoadAsWGS84BLHAndConvert()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuCDWGS84VN2000, "frmCDWGS84VN2000"), frmCDWGS84VN2000)
        ' Latitude first: 21.025° = 21°01'30", 105.803° = 105°48'10.8".
        TypeIn(TempFile(Folder, "ll.BLH", "WGS84 - Lat/Lon - decimal", "P1 21.025 105.803 10"), Sub() f.mnuOpenFile.PerformButtonClick())
        ' B and L are written with five decimals of seconds.
        Assert.Equal("21 01 30.00000 105 48 10.80000", f.Table1.Rows(0).Cells(1).Value & " " & f.Table1.Rows(0).Cells(2).Value)
        ' N21 01.500 is 21°01'30" and E105 48.250 is 105°48'15", in degrees and decimal minutes;
        ' 100 ft × 0.3048 = 30.480 m.
        Dim p = TempFile(Folder, "g.txt", "Grid" & vbTab & "Lat/Lon hddd°mm.mmm'", "",
                    "Waypoint" & vbTab & "W1" & vbTab & "Moc" & vbTab & "User" & vbTab & "Waypoint" & vbTab & "Dot" & vbTab & "N21 01.500" & vbTab & "E105 48.250" & vbTab & "100 ft")
        TypeIn(p, Sub() f.mnuOpenFile.PerformButtonClick())
        Assert.Equal("WGS84 (BLH)", f.cboHecu.Text)
        Assert.Equal("W1", f.Table1.Rows(0).Cells(0).Value)
        ' Here the seconds show two decimals and the minutes no leading zero, unlike the
        ' decimal-degree load.
        Assert.Equal("21 1 30.00", f.Table1.Rows(0).Cells(1).Value)
        Assert.Equal("105 48 15.00", f.Table1.Rows(0).Cells(2).Value)
        Assert.Equal("30.480", f.Table1.Rows(0).Cells(3).Value)
        CloseDialogs(Sub()
                         f.cboHemoi.Text = "VN2000 (XYH)"
                         f.txtDomoi.Text = "105" : f.txtPhutmoi.Text = "45" : f.CboMuichieumoi.Text = "3*"
                         f.Command1.PerformClick()
                     End Sub)
        ' The X of the waypoint conversion, kept before the GPX load replaces the table.
        Dim x = Val(f.Table1.Rows(0).Cells(4).Value)
        ' A GPX file (the dialog's GPX type): a waypoint without <ele> has height 0, whether a later one has it or not.
        ' Its dot decimals read the same under a decimal-comma locale (the grid then shows commas).
        Dim ci = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes decimals with a comma; the Finally puts the culture back so later tests are
        ' not affected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim gpx = TempFile(Folder, "w.gpx", "<gpx version=""1.1"">", "<wpt lat=""21.025"" lon=""105.803""><name>G1</name></wpt>",
                           "<wpt lat=""21.03"" lon=""105.81""><ele>16.25</ele><name>G2</name></wpt>", "<wpt lat=""21.04"" lon=""105.82""><name>G3</name></wpt>", "</gpx>")
        Try
            Answer(Sub() f.mnuOpenFile.PerformButtonClick(), Function(dl)
                                                                ' The dialog's combo box with eight items is taken
                                                                ' as its type list.
                                                                AllControls(dl).OfType(Of ComboBox)().First(Function(c) c.Items.Count = 8).SelectedIndex = 5
                                                                Return TypeFile(dl, gpx)
                                                            End Function)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ci
        End Try
        ' The cells keep the text formatted while de-DE was current, so commas still show after
        ' the culture is restored.
        Assert.Equal({"G1 0,000", "G2 16,250", "G3 0,000"}, {0, 1, 2}.Select(Function(r) f.Table1.Rows(r).Cells(0).Value & " " & f.Table1.Rows(r).Cells(3).Value))
        Done(f)
        ' Waypoint W1 at 21°01'30" must give an X near 2 326 km, like P1 in the other tests.
        Assert.InRange(x, 2320000, 2340000)
    End Sub

    ''' <summary>
    ''' A first line that names no known coordinate kind stops the load with a message.
    ''' </summary>
    <Fact>
    Public Sub WGS84VN2000SaysWhenTheHeaderIsUnknown()
        Dim f = CType(ByMenu(Doc().mnuCDWGS84VN2000, "frmCDWGS84VN2000"), frmCDWGS84VN2000)
        Dim p = TempFile(Folder, "u.bl", "Toa do", "P1 21 01 30.1234 105 48 12.3456")
        Dim msgs = TypeIn(p, Sub() f.mnuOpenFile.PerformButtonClick())
        Done(f)
        ' After the first message, the unknown-header message must be the only one.
        Assert.Equal({"Thông báo: Không nhận ra dạng tọa độ, dòng đầu tiên phải định dạng tọa độ."}, msgs.Skip(1))
    End Sub

    <Fact>
    Public Sub WGS84VN2000StopsAtARowItCannotRead()
        Dim f = CType(ByMenu(Doc().mnuCDWGS84VN2000, "frmCDWGS84VN2000"), frmCDWGS84VN2000)
        TypeIn(TempFile(Folder, "w2.bl", "WGS84 (BL)", "P1 21 01 30.1234 105 48 12.3456", "P2 21 02 00.0000 105 49 00.0000"), Sub() f.mnuOpenFile.PerformButtonClick())
        ' Row 2's latitude holds degrees alone, so it cannot be read; it must not be converted from
        ' the values row 1 left behind.
        f.Table1.Rows(1).Cells(1).Value = "21"
        Dim msgs = CloseDialogs(Sub()
                                    f.txtDomoi.Text = "105" : f.txtPhutmoi.Text = "45"
                                    f.Command1.PerformClick()
                                End Sub)
        ' x1 is written by row 1's conversion; x2 must stay Nothing, showing row 2 was skipped
        ' rather than filled.
        Dim x1 = f.Table1.Rows(0).Cells(3).Value, x2 = f.Table1.Rows(1).Cells(3).Value
        Done(f)
        ' The conversion error must be among the messages, which may hold others too.
        Assert.Contains(msgs, Function(m) m.Contains("Lỗi khi chuyển đổi"))
        Assert.NotNull(x1)
        Assert.Null(x2)
    End Sub

    <Fact>
    Public Sub ZoneChangeOnOneMeridianOnlyRescales()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuChuyenXYgiuacacmuichieu, "frmCDMuichieu"), frmCDMuichieu)
        Dim p = TempFile(Folder, "mc.sl", "Mo ta", "P1 2326000.000 589000.000", "P2 2326500.000 589500.000")
        TypeIn(p, Sub() f.tbOpenFile.PerformButtonClick())
        ' The WGS-84 ellipsoid on both sides.
        f.OptWGS84.Checked = True
        ' The same central meridian on both sides.
        f.txtL01.Text = "105" : f.txtL02.Text = "105"
        f.CboMuichieucu.Text = "UTM 6*" : f.CboMuichieumoi.Text = "UTM 3*"
        CloseDialogs(Sub() f.Command1.PerformClick())
        Dim t = d.rtfText.Text
        Done(f)
        ' Same meridian: only the scale changes, by 0.9999 / 0.9996.
        Assert.Contains("2326698.079", t)
        ' X: 2326000 × 0.9999 / 0.9996 ≈ 2326698.079. Y scales only its distance from 500 000:
        ' 89000 × 1.0003001 ≈ 89026.711, then 500 000 is added back.
        Assert.Contains("589026.711", t)
        ' P2's X: 2326500 × 1.00030012 ≈ 2327198.229.
        Assert.Contains("2327198.229", t)
    End Sub

    ''' <summary>
    ''' Cancelling a second open must leave the grid, with its edit, as it was.
    ''' </summary>
    <Fact>
    Public Sub ZoneChangeCancelledOpenKeepsTheEditedGrid()
        Dim f = CType(ByMenu(Doc().mnuChuyenXYgiuacacmuichieu, "frmCDMuichieu"), frmCDMuichieu)
        TypeIn(TempFile(Folder, "mc.sl", "Mo ta", "P1 2326000.000 589000.000"), Sub() f.tbOpenFile.PerformButtonClick())
        f.Table1.Rows(0).Cells(1).Value = "2326111.000"
        ' Answer runs the open and clicks Cancel in the file dialog it shows.
        Answer(Sub() f.tbOpenFile.PerformButtonClick(), Function(d) ClickButton(d, "Cancel"))
        Dim x = f.Table1.Rows(0).Cells(1).Value
        Done(f)
        ' The edited X survives the cancelled open.
        Assert.Equal("2326111.000", x)
    End Sub

    ' ---- Xử lý lưới: field books, GPS ----

    <Fact>
    Public Sub LevellingFieldBookGoesToExcel()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuSodoTC, "frmSDTC"), frmSDTC)
        ' A title holding a comma, a counts line, one row for A1 and one line from A1 to P1.
        Dim p = TempFile(Folder, "tc.dc", "Te, st", "1 1", "A1 10.000", "A1 P1 0.512 0.2")
        TypeIn(p, Sub() f.mnuOpen.PerformClick())
        ' The line's end point P1 shows in column 1 of Bang1.
        Assert.Equal("P1", f.Bang1.Rows(0).Cells(1).Value)
        Dim msgs = CloseDialogs(Sub()
                                    ' Stations are built before the field book, which is made from
                                    ' them.
                                    Press(f.btTaotramdo)
                                    Press(f.btTaosodo)
                                End Sub)
        ' Neither step may raise a message.
        Assert.Empty(msgs)
        ' Deleted first, so a file left by an earlier run cannot pass the checks.
        Dim cells = Path.Combine(Reports, "STC.xls.cells.txt")
        File.Delete(cells)
        CloseDialogs(Sub() f.ExportExcel.PerformClick())
        ' The Grid2 row count is read before Done.
        Dim rows = f.Grid2.RowCount
        Done(f)
        Dim lines = File.ReadAllLines(cells)
        Assert.True(rows > 4)
        ' Row 6 of the sheet must have cells in columns A and E.
        Assert.Contains(lines, Function(l) l.StartsWith("A6" & vbTab))
        Assert.Contains(lines, Function(l) l.StartsWith("E6" & vbTab))
    End Sub

    ''' <summary>
    ''' The data above with only its last value changed, 1.5 instead of 0.2; that alone must bring
    ''' the trial limit of five readings.
    ''' </summary>
    <Fact>
    Public Sub LevellingFieldBookKeepsItsTrialLimit()
        Dim f = CType(ByMenu(Doc().mnuSodoTC, "frmSDTC"), frmSDTC)
        Dim p = TempFile(Folder, "tc2.dc", "Test", "1 1", "A1 10.000", "A1 P1 0.512 1.5")
        TypeIn(p, Sub() f.mnuOpen.PerformClick())
        Dim msgs = CloseDialogs(Sub()
                                    Press(f.btTaotramdo)
                                    Press(f.btTaosodo)
                                End Sub)
        Done(f)
        Assert.Contains(msgs, Function(m) m.Contains("Số lượng trị đo không quá 5 trị đo."))
    End Sub

    <Fact>
    Public Sub LevellingFieldBookEndsWithoutSightLengthAndWithTightLimits()
        Dim f = CType(ByMenu(Doc().mnuSodoTC, "frmSDTC"), frmSDTC)
        ' hij 0.5125 m is 512.5 mm, so one of the stations gets a half-millimetre difference.
        Dim p = TempFile(Folder, "tc3.dc", "Test", "1 1", "A1 10.000", "A1 P1 0.5125 0.2")
        TypeIn(p, Sub() f.mnuOpen.PerformClick())
        ' No sight length in the toolbar: the stations come from S alone (the division by 0 threw).
        f.tbtxtSii.Text = ""
        ' Black-red and K limits of 0.5 (grade I values) on the technical-grade book: a half-millimetre
        ' station needs an odd dK, which both bounds rounded to 0 never gave (the loop never ended).
        f.txtdhDen_Do.Text = "0.5" : f.txtK.Text = "0.5"
        Dim msgs = CloseDialogs(Sub()
                                    Press(f.btTaotramdo)
                                    Press(f.btTaosodo)
                                End Sub)
        Assert.Empty(msgs)
        ' Exactly two rows of Grid1 carry a column-3 entry, one for each station.
        Assert.Equal(2, Enumerable.Range(0, f.Grid1.RowCount).Count(Function(r) f.Grid1.Rows(r).Cells(3).Value IsNot Nothing))
        Assert.True(f.Grid2.RowCount > 8, f.Grid2.RowCount & " rows")
        ' The second station moved two rows down, without its note: it is still generated, and unlabelled.
        f.Grid1.RowCount = 5
        ' Copies row 1's first three cells to row 3 and clears row 1, leaving row 3's column 3
        ' empty.
        For c = 0 To 3 : f.Grid1(c, 3).Value = If(c < 3, f.Grid1(c, 1).Value, Nothing) : f.Grid1(c, 1).Value = Nothing : Next
        For Each luoi In {"Thủy chuẩn hạng II", "Thủy chuẩn kỹ thuật"}
            f.cboLuoi.Text = luoi
            Assert.Empty(CloseDialogs(Sub() Press(f.btTaosodo)))
            ' The moved station's column-1 value must appear in Grid2 at column 6, row 14.
            Assert.Equal(f.Grid1(1, 3).Value, f.Grid2(6, 14).Value)
            ' "" & turns a Nothing header into "", so an absent label and an empty one both pass.
            Assert.Equal("", f.Grid2.Rows(13).HeaderCell.Value & "")
        Next
        ' A K of 0 admits no reading: it is refused instead of drawing for ever.
        f.txtK.Text = "0"
        ' K = 0: the refusal is checked below.
        msgs = CloseDialogs(Sub() Press(f.btTaosodo))
        Done(f)
        Assert.Contains(msgs, Function(m) m.Contains("không tạo được K"))
    End Sub

    ''' <summary>
    ''' Loads a two-angle book, builds Grid2 from it, then checks each row's circle readings against
    ''' each other.
    ''' </summary>
    <Fact>
    Public Sub AngleFieldBookReturnsTheLoadedAngles()
        Dim f = CType(ByMenu(Doc().mnuSodoMB, "frmSDMB"), frmSDMB)
        ' Each angle line names three points and then degrees, minutes and seconds.
        Dim p = TempFile(Folder, "mb.mb", "Test MB", "0 2 0 0 1 1 1 0", "A B C 45 30 15", "B C D 120 00 00")
        TypeIn(p, Sub() f.mnuOpen.PerformClick())
        ' Bang1 shows the angle with two spaces after the degrees.
        Assert.Equal("45  30 15", f.Bang1.Rows(0).Cells(3).Value)
        Press(f.btTaosodo)
        Dim g = f.Grid2
        Dim r = Enumerable.Range(0, 4).Select(Function(i) Enumerable.Range(0, 8).Select(Function(c) CStr(g.Rows(i).Cells(c).Value)).ToArray()).ToArray()
        Done(f)
        ' Each angle takes two rows, one for its first point and one for its third: A then C for A
        ' B C, and B then D for B C D.
        Assert.Equal({"A", "C", "B", "D"}, r.Select(Function(x) x(0)).ToArray())
        ' Column 7 of each angle's second row holds the angle, single-spaced, which Sec can split.
        Assert.Equal("45 30 15", r(1)(7))
        Assert.Equal("120 00 00", r(3)(7))
        ' Left and right circle readings differ by 180° plus 2C, and their mean is the direction.
        For Each w As String() In r
            Dim t = Sec(w(1)), pr = Sec(w(2)), c2 = CInt(w(3)), m = Sec(w(4))
            ' In seconds, 648000 is 180° and 1296000 is 360°. Adding 2 × 360° keeps the operand
            ' from going negative, since VB's Mod keeps the dividend's sign.
            Assert.Equal(0, (t - pr - 648000 - c2 + 2 * 1296000) Mod 1296000)
            ' The direction must equal the left reading minus C, half of 2C, modulo 360°.
            Assert.Equal(0, (t - c2 \ 2 - m + 1296000) Mod 1296000)
        Next
    End Sub

    ''' <summary>
    ''' "45 30 15" gives 45 × 3600 + 30 × 60 + 15 = 163815. The text needs single spaces: a double
    ''' space leaves an empty part, and CInt("") throws.
    ''' </summary>
    Private Shared Function Sec(ByVal dms As String) As Integer
        Dim a = dms.Split(" "c)
        Return CInt(a(0)) * 3600 + CInt(a(1)) * 60 + CInt(a(2))
    End Function

    <Fact>
    Public Sub AngleFieldBookSaysWhichLineIsWrong()
        ' The one angle line names only two points, so it cannot be read.
        Dim f = CType(ByMenu(Doc().mnuSodoMB, "frmSDMB"), frmSDMB)
        Dim p = TempFile(Folder, "mb2.mb", "Test MB", "0 1 0 0 1 1 1 0", "A B 45 30 15")
        Dim msgs = TypeIn(p, Sub() f.mnuOpen.PerformClick())
        Done(f)
        ' After the first message, the only one names the faulty line.
        Assert.Equal({"Thông báo: Dòng nhập góc đo ""A B 45 30 15"" nhập sai định dạng"}, msgs.Skip(1))
    End Sub

    <Fact>
    Public Sub GpsTablesFromCoordinatesAreRefusedWithoutLicence()
        Dim f = CType(ByMenu(Doc().mnuMakeGPS, "frmMakeGPS"), frmMakeGPS)
        Dim p = TempFile(Folder, "gps.sl", "3 3 0.005 0.010 5.0 0.010 0.010 0.020", "A 2300000.000 500000.000 10.000 12.500",
                    "B 2301000.000 500000.000 11.000 13.500", "C 2300500.000 501000.000 12.000 14.500", "A B", "B C", "C A")
        TypeIn(p, Sub() f.mnuOpen.PerformClick())
        Dim cal = f.mnuCal
        ' Without a licence, the calculation item is disabled.
        Assert.False(cal.Enabled)
        ' Past the disabled menu item, the handler itself refuses.
        Dim m = f.GetType().GetMethod("mnuCal_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Invoke passes the item as sender, with empty event args.
        Dim msgs = CloseDialogs(Sub() m.Invoke(f, {cal, EventArgs.Empty}))
        Done(f)
        Assert.Contains(msgs, Function(x) x.Contains("Phải đăng ký bản quyền mới xử dụng được module này."))
    End Sub

    <Fact>
    Public Sub GpsReportFolderListsItsProjectFiles()
        Dim f = CType(ByMenu(Doc().mnuBientapGPS, "frmBientapGPS"), frmBientapGPS)
        Dim dir = Path.Combine(Folder, "compass")
        ' The folder holds one .isb project file and one text file.
        TempFile(dir, "luoi.isb") : TempFile(dir, "ghichu.txt")
        f.cboPatternCompass.Text = "*.isb"
        f.Dir1Compass.Path = dir
        Dim files = f.FileListBoxCompass.Items.Cast(Of Object)().Select(Function(x) CStr(x)).ToArray()
        Done(f)
        ' The pattern must keep the text file out of the list.
        Assert.Equal({"luoi.isb"}, files)
    End Sub

    ' ---- Tiện ích ----

    <Fact>
    Public Sub FileFormatConversionOpensEditsAndSaves()
        Dim f = CType(ByMenu(Doc().mnuChuyendoiCot, "frmBangTinh"), frmBangTinh)
        Dim p = TempFile(Folder, "cot.txt", "1 2326000.000 589000.000 12.345", "2 2326010.000 589005.000 12.500")
        TypeIn(p, Sub() f.mnuMo.PerformClick())
        ' Grid(column, row): column 3 of row 1 is the second point's Y.
        Assert.Equal("589005.000", f.Bang1.Grid(3, 1).Value)
        ' Column 4 of row 0, the first point's height, is edited before saving.
        f.Bang1.Grid(4, 0).Value = "13.000"
        ' A new name each run, so no earlier output can be read back.
        Dim o = Path.Combine(Folder, "cot-" & Guid.NewGuid().ToString("N") & ".txt")
        TypeIn(o, Sub() f.mnuLuu.PerformClick())
        Done(f)
        ' The save must carry the edited height and keep the rest of each line as loaded.
        Assert.Equal({"1 2326000.000 589000.000 13.000", "2 2326010.000 589005.000 12.500"}, File.ReadAllLines(o))
    End Sub

    <Fact>
    Public Sub GridBlockFillRepeatsTheBlockPastACellThatKeepsItsValue()
        ' Middle-drag of the block A,B over four more cells, down and then right. The first of them is
        ' read-only and keeps "x"; the block still repeats after it (A,B,x,B,A,B), and x is not copied on.
        Dim g As New Grid With {.ColumnCount = 6, .RowCount = 8}
        ' The read-only row is the third cell of the vertical drag.
        g.Rows(2).ReadOnly = True
        g(0, 0).Value = "A" : g(0, 1).Value = "B" : g(0, 2).Value = "x"
        ' Block rows 0-1 of column 0 are dragged down to row 5, so rows 2 to 5 take the fill.
        Drop(g, 0, 0, 0, 1, 0, 5)
        Assert.Equal({"A", "B", "x", "B", "A", "B"}, Enumerable.Range(0, 6).Select(Function(r) g(0, r).Value).ToArray())
        ' The horizontal case uses a read-only column 2 instead, on row 6.
        g.Rows(2).ReadOnly = False : g.Columns(2).ReadOnly = True
        g(1, 6).Value = "B" : g(0, 6).Value = "A" : g(2, 6).Value = "x"
        ' Block columns 0-1 of row 6 are dragged right to column 5.
        Drop(g, 0, 6, 1, 6, 5, 6)
        Assert.Equal({"A", "B", "x", "B", "A", "B"}, Enumerable.Range(0, 6).Select(Function(c) g(c, 6).Value).ToArray())
    End Sub

    <Fact>
    Public Sub GridPasteKeepsALastLineThatLandsOnTheNewRowOrJustPastTheEnd()
        ' Three lines whose last lands on the new row (row 7 of 8), then, with no new row, on row
        ' RowCount: the grid grows and the third line is kept. The space paste grows the same way.
        Dim f As New Form, g As New Grid With {.ColumnCount = 6, .RowCount = 8}
        ' The grid is placed on a shown form before its key handling runs.
        f.Controls.Add(g) : f.Show()
        ' Three lines, a, b and c, separated by CRLF.
        Clipboard.SetText("a" & vbCrLf & "b" & vbCrLf & "c")
        ' Grid's paste handlers are not public, so they are called by name through reflection.
        Dim paste = Sub(name As String, args As Object()) GetType(Grid).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, args)
        ' From row 5 the lines land on rows 5, 6 and 7; row 7 is the new row of the eight.
        g.CurrentCell = g(0, 5) : paste("OnKeyDown", {New KeyEventArgs(Keys.Control Or Keys.V)})
        Assert.Equal("c", g(0, 7).Value)
        ' With no new row, pasting from row 6 sends the third line to row 8, which equals
        ' RowCount, so the grid must add that row.
        g.AllowUserToAddRows = False : g.CurrentCell = g(1, 6) : paste("OnKeyDown", {New KeyEventArgs(Keys.Control Or Keys.V)})
        Assert.Equal("c", g(1, 8).Value)
        ' From row 8 the space-separated paste sends the lines to rows 8, 9 and 10, growing the
        ' grid again.
        g.AllowUserToAddRows = True : g.CurrentCell = g(2, 8) : paste("mnuPasteSpace_Click", {Nothing, EventArgs.Empty})
        Assert.Equal("c", g(2, 10).Value)
        Done(f)
    End Sub

    ''' <summary>A middle-button drag of the block (c1, r1)-(c2, r2) dropped at (endCol, endRow), the state
    ''' that Grid's mouse-down and drag-over handlers leave.</summary>
    Private Shared Sub Drop(ByVal g As Grid, ByVal c1 As Integer, ByVal r1 As Integer, ByVal c2 As Integer, ByVal r2 As Integer, ByVal endCol As Integer, ByVal endRow As Integer)
        ' The keys are suffixes of Grid's m_AutoFill fields; MultipleCells marks a block drag
        ' rather than a single cell.
        Dim values As New Dictionary(Of String, Object) From {{"MultipleCells", True}, {"ColumnStartIndex", c1}, {"RowStartIndex", r1},
            {"ColumnStartIndex2", c2}, {"RowStartIndex2", r2}, {"ColumnEndIndex", endCol}, {"RowEndIndex", endRow}}
        For Each v In values
            ' GetField returns Nothing for a missing name, so renaming one of Grid's fields fails
            ' the test here with a NullReferenceException.
            GetType(Grid).GetField("m_AutoFill" & v.Key, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(g, v.Value)
        Next
        ' The drop carries an empty DataObject; the fields set above decide what is filled.
        GetType(Grid).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DragEventArgs(New DataObject(), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    ''' <summary>
    ''' Registering writes the loader key for the chosen version and unregistering deletes it. A
    ''' second unregister must report there is nothing to undo.
    ''' </summary>
    <Fact>
    Public Sub AutoCadLoaderKeysAreWrittenAndRemoved()
        Dim f = CType(ByMenu(Doc().mnuCalviMexforCAD, "frmRegisterAutocad"), frmRegisterAutocad)
        ' The version choice decides which registry key is written; key below must match it.
        f.cboAutoCADversion.Text = "AutoCAD2010"
        Const key = "Software\Autodesk\AutoCAD\R18.0\ACAD-8001:409\Applications\dpsfc"
        Dim made = CloseDialogs(Sub() f.btLoadAssemblies.PerformClick())
        Dim k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key)
        ' The values are read while the key exists, before unloading removes it.
        Dim loader = CStr(k.GetValue("LOADER")), ctrls = k.GetValue("LOADCTRLS"), managed = k.GetValue("MANAGED")
        k.Close()
        Dim gone = CloseDialogs(Sub() f.btUnloadAssemblies.PerformClick())
        Dim again = CloseDialogs(Sub() f.btUnloadAssemblies.PerformClick())
        Done(f)
        Assert.Equal({"Thành công: Đã khởi tạo thành công!"}, made.ToArray())
        Assert.EndsWith("dpsfc.dll", loader)
        Assert.Equal(2, CInt(ctrls))
        Assert.Equal(1, CInt(managed))
        Assert.Equal({"Hủy thành công: Đã hủy khởi tạo thành công!"}, gone.ToArray())
        ' OpenSubKey returns Nothing once the key is gone.
        Assert.Null(Microsoft.Win32.Registry.CurrentUser.OpenSubKey(key))
        Assert.Equal({"Lỗi: Đã khởi tạo đâu mà hủy!"}, again.ToArray())
        ' The file it names, beside CalviMex.exe as the build puts it, is the plug-in.
        Dim plugIn = Path.Combine(Path.GetDirectoryName(GetType(frmDocument).Assembly.Location), Mid(loader, InStrRev(loader, "\") + 1))
        ' Compared by full assembly name, so the file beside the program must be the build of the
        ' assembly holding ClsCommandMethod.
        Assert.Equal(GetType(IxvoRia.ClsCommandMethod).Assembly.FullName, AssemblyName.GetAssemblyName(plugIn).FullName)
    End Sub

    ' Dragging the name and X headers to the end (reversed) moves each field to the column shown in its place.
    <Theory>
    <InlineData("mnuPhundiem", "frmRaidiem", False)>
    <InlineData("mnuFFFL", "frmFFFL", False)>
    <InlineData("mnuPhundiem", "frmRaidiem", True)>
    <InlineData("mnuFFFL", "frmFFFL", True)>
    Public Sub PointTableGoesToExcel(ByVal item As String, ByVal form As String, ByVal reversed As Boolean)
        Dim f = ByMenu(Menu(item), form)
        ' Point 2 has no code, so its fifth field stays empty.
        Dim p = TempFile(Folder, "pts.txt", "1 2326000.000 589000.000 12.345 nha", "2 2326010.000 589005.000 12.500", "3 2326020.000 589010.000 12.800 cot")
        TypeIn(p, Sub() Ctl(f, "mnuCoordStandard").PerformClick())
        Dim g = CType(Ctl(f, "Grid"), DataGridView)
        ' For a five-column grid, moving column 0 to position 4 and then column 1 to position 3
        ' gives the display order 2, 3, 4, 1, 0.
        If reversed Then g.Columns(0).DisplayIndex = 4 : g.Columns(1).DisplayIndex = 3
        Dim shown = g.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Index).ToArray()
        ' shown(0) is 0 only in the unchanged order.
        Assert.Equal(reversed, shown(0) <> 0)
        Dim cells = Path.Combine(Reports, "Excel.xls.cells.txt")
        ' Removed first, so an old cells file cannot pass.
        File.Delete(cells)
        CloseDialogs(Sub() Ctl(f, "ExportExcel").PerformClick())
        Done(f)
        Dim lines = File.ReadAllLines(cells)
        ' Row 1 is the template's heading; point n goes to row n + 1 as name, X, Y, H, code.
        Dim p1 = {"1", "2326000.000", "589000.000", "12.345", "nha"}, p3 = {"3", "2326020.000", "589010.000", "12.800", "cot"}
        For k = 0 To 4
            ' shown(k) is the field shown in sheet column k. In the reversed case, A2 gets
            ' "589000.000" and E2 gets "1".
            Assert.Contains("ABCDE"(k) & "2" & vbTab & p1(shown(k)), lines)
            Assert.Contains("ABCDE"(k) & "4" & vbTab & p3(shown(k)), lines)
        Next
    End Sub

    <Fact>
    Public Sub CoordinatesBecomeATopconRawFile()
        Dim d = Doc()
        Dim f = CType(ByMenu(d.mnuChitiet, "frmChitiet"), frmChitiet)
        ' Three points before END, then a station line at KV1 sighting KV2, then one observation
        ' of P1 with its code.
        Dim p = TempFile(Folder, "cv.slc", "KV1 1000.000 2000.000 10.000", "KV2 1100.000 2000.000 10.500", "P1 1010.000 2010.000 11.000 nha", "END", "TRAM KV1 KV2 1.450 1.500", "P1 1010.000 2010.000 11.000 1.500 nha")
        TypeIn(p, Sub() Press(f.btOpen))
        f.cboFormat.Text = "Topcon SSS"
        ' The conversion writes Convert.txt to Reports, which is read after Done.
        CloseDialogs(Sub() Press(f.btConvert))
        ' A file whose points carry no code leaves none of the codes before on them.
        f.Grid1(4, 0).Value = "nha" : f.Grid2(5, 0).Value = "nha"
        ' The second file's rows carry no code fields.
        TypeIn(TempFile(Folder, "cv2.slc", "A 1 2 3", "END", "B 1 2 3 1.500"), Sub() Press(f.btOpen))
        ' "" & turns Nothing into "", so a cleared code and an absent one both read "".
        Assert.Equal({"A", "", "B", ""}, {f.Grid1(0, 0).Value, "" & f.Grid1(4, 0).Value, f.Grid2(0, 0).Value, "" & f.Grid2(5, 0).Value})
        Done(f)
        Dim t = File.ReadAllText(Path.Combine(Reports, "Convert.txt"))
        Assert.Contains("STN     KV1,", t)
        Assert.Contains("BS      KV2,", t)
        ' Angles are written as degrees.minutes-seconds: 85.4514 is 85°45'14", and 89.4106 is
        ' 89°41'06", since 0.55 m up over 100 m is atan 0.0055 ≈ 0°18'54".
        Assert.Contains("SS      P1,1.500,nha", t)
        ' KV1 to KV2 is the zero direction (north); P1 lies at 45°, 14.142 m away and 1.05 m up with the
        ' instrument and target heights: slope 14.181 at zenith 85°45'14".
        Assert.Contains("SD      45.0000,85.4514,14.181", t)
        ' The backsight's slope distance keeps its decimals: 100 m level plus 0.55 m up.
        Assert.Contains("SD      0.0000,89.4106,100.002", t)
    End Sub

    <Fact>
    Public Sub DetailPointsNeedKnownPoints()
        Dim f = CType(ByMenu(Doc().mnuChitiet, "frmChitiet"), frmChitiet)
        ' With nothing loaded, the compute button must refuse with exactly one message.
        Dim msgs = CloseDialogs(Sub() Press(f.CmdTinhXYH))
        Done(f)
        Assert.Equal({"Thông báo: Chưa nhập số liệu gốc"}, msgs.ToArray())
    End Sub

    <Fact>
    Public Sub TotalStationTextGoesToConvertTxtAndDriversAreMissing()
        Dim f = CType(ByMenu(Doc().mnuTrutsolieu, "frmTrutsl"), frmTrutsl)
        ' Two comma-separated rows typed into the text box.
        f.txtTextBox.Text = "PT1,100.000,200.000" & vbCrLf & "PT2,110.000,205.000"
        ' mnuRaidiem must write the box's text to Convert.txt, compared whole below.
        f.mnuRaidiem.PerformClick()
        Dim drivers = CloseDialogs(Sub()
                                       f.mnuTypePL2303.PerformClick()
                                       ' Each driver item gives one missing-driver message, so two
                                       ' are expected.
                                       f.TypeCH34USB20.PerformClick()
                                   End Sub)
        Done(f)
        Assert.Equal(f.txtTextBox.Text, File.ReadAllText(Path.Combine(Reports, "Convert.txt")))
        Assert.Equal({"CalviMex thong bao: Không tìm thấy Driver trong máy", "CalviMex thong bao: Không tìm thấy Driver trong máy"}, drivers.ToArray())
    End Sub

    <Fact>
    Public Sub TotalStationSaysWhenThePortIsWrong()
        Dim f = CType(ByMenu(Doc().mnuTrutsolieu, "frmTrutsl"), frmTrutsl)
        ' A path under Folder that does not exist is given as the port name.
        f.cboPortName.Text = Path.Combine(Folder, "no-such-port")
        Dim msgs = CloseDialogs(Sub() Press(f.cmdDownload))
        Done(f)
        ' The wrong-port message must be among those raised.
        Assert.Contains("Kết quả mở cổng COM: Địa chỉ cổng COM không đúng", msgs)
    End Sub

End Class
