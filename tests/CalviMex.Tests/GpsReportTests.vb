' frmBientapGPS, the 7-table GPS report built from the reports of third-party GPS
' processing programs (one tab each), loaded into frmDocument's editor; and the network diagram it
' draws into frmDrawing.
Imports CalviMex

Public Class GpsReportTests

    ''' <summary>
    ''' One temporary folder, named with a fresh GUID in "N" form (32 hex digits, no hyphens), is
    ''' shared by every test in the class, so a run never meets files left by an earlier one. The
    ''' GPSPro test writes straight into it, and the other tests use subfolders of it.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "GpsReportTests-" & Guid.NewGuid().ToString("N"))

    ''' <summary>frmBientapGPS opened by frmDocument's menu.</summary>
    Private Shared Function Gps() As frmBientapGPS
        ' The form is opened through the document's menu item rather than created directly.
        ' Messages are pumped so the click is handled before the My.Forms default instance is
        ' returned; without the pump, the instance read back may not be the one the menu showed.
        Doc().mnuBientapGPS.PerformClick()
        Pump()
        Return CalviMex.My.MyProject.Forms.frmBientapGPS
    End Function

    ''' <summary>A table row of upper-case tags, as the Compass page has them.</summary>
    Private Shared Function Row(ParamArray c() As String) As String
        ' For example, Row("A", "B") gives
        ' "<TR><TD><FONT>A</FONT></TD><TD><FONT>B</FONT></TD></TR>". With no cells, String.Join
        ' returns an empty string, so one empty cell is still written.
        Return "<TR><TD><FONT>" & String.Join("</FONT></TD><TD><FONT>", c) & "</FONT></TD></TR>"
    End Function

    ''' <summary>Lines of the drawing as "x1,y1-x2,y2" (any layer); the drawing is then closed unsaved.</summary>
    Private Shared Function Lines() As List(Of String)
        ' Layers and the entities in each layer are walked as chains: each Get…First call starts a
        ' chain, each Get…Next call moves along it, and a handle of 0 ends it.
        Dim f = CalviMex.My.MyProject.Forms.frmDrawing, d = f.Draw
        Dim r As New List(Of String)
        Dim l = d.GetFirstLayer()
        Do While l <> 0
            Dim e = d.LayerGetFirstEntity(l)
            Do While e <> 0
                ' Only entities whose type code equals 2 are read, through the line accessors. The
                ' invariant culture keeps the decimal point a dot, so the strings match assertions
                ' such as "2000,1000-2400,1300".
                If d.EntityGetType(e) = 2 Then r.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1}-{2},{3}", d.LineGetX1(e), d.LineGetY1(e), d.LineGetX2(e), d.LineGetY2(e)))
                e = d.LayerGetNextEntity(l, e)
            Loop
            l = d.GetNextLayer(l)
        Loop
        ' The drawing is closed after every line has been read, with "No" answered to the save
        ' prompt. Reading after this call would find nothing to read.
        Answer(Sub() Done(f), Function(m) ClickButton(m, "No"))
        Return r
    End Function

    <Fact>
    Public Sub GpsProReportGivesTheSevenTables()
        ' Two points 500 m apart (dX 300, dY 400), mx = my = 10 mm each; one baseline A001-B001; one loop.
        Dim p = TempFile(Folder, "gpspro.txt", "PROJ1 GPSPro",
                    "A001-B001 Obs Fixed", "-", "-", "1 5.2 0.010 100.000 200.000 300.000",
                    "1 1500.0 Ppm 3 4 0 5", "Loop: A001 B001 C001",
                    "Baselines and Its Correction", "Baseline DX DY DZ VX VY VZ Ratio",
                    "A001--B001 100.003 200.004 300.005 3 4 5 1:200000",
                    "Accuracy of Wgs84coordinate & Point after Adjustment", "ID X Y Z",
                    "A001 Fix -1600000.000 5700000.000 2300000.000",
                    "B001 -1600100.000 5700200.000 2300300.000",
                    "ID Status B L H B Cor. L Cor. H Cor.(mm) Name",
                    "A001 Fix 21.3045123N 105.4500000E 12.345",
                    "B001 21.3055000N 105.4510000E 13.345",
                    "Conversion with Grid Allocation", "From To",
                    "A001--B001 500.000",
                    "Accuracy of Coordinate & Point after Adjustment", "ID X Y mx my",
                    "A001 1000.000 2000.000 10 10",
                    "B001 1300.000 2400.000 10 10",
                    "Altitude Calculation", "ID H dH mH", "A001 21.111 0 3", "B001 24.333 0 4", "Grid coordinate X Y")
        ' The file dialog opened by btReadGPSPro gets the report's path typed in, and the path box
        ' must then hold that same path.
        Dim f = Gps()
        TypeIn(p, Sub() Press(f.btReadGPSPro))
        Assert.Equal(p, f.txtPathReadGPSPro.Text)
        ' The job's message boxes are closed as they appear, so the report command runs through
        ' without stopping.
        CloseDialogs(Sub() Press(f.CmdBientapGPSPro))
        Dim t = Doc().rtfText.Text
        ' The drawing is read and closed before the form is finished with, as in every test here
        ' that draws.
        Dim drawn = Lines()
        Done(f)
        ' The report file is written beside the picked input file, so here it lands in the shared
        ' folder.
        Assert.True(File.Exists(Path.Combine(Folder, "KQBSGPS.doc")))
        ' Each of the seven tables must appear under its numbered heading, from "BẢNG 1" to "BẢNG
        ' 7".
        For n = 1 To 7
            Assert.Contains("BẢNG " & n, t)
        Next
        Assert.Contains("100.000", t)                 ' table 1: DX
        Assert.Contains("1/300000", t)                ' table 2: 1500 m / 5 mm closure
        Assert.Contains("21° 30' 45.12300""", t)      ' table 5: B of A001 from 21.3045123 (d.mmss)
        ' Table 7 by hand: S = sqrt(300² + 400²) = 500; mS = sqrt((300²·2·0.01² + 400²·2·0.01²)/500²) = 0.014;
        ' azimuth atan2(400, 300) = 53°07'48.37".
        Assert.Contains("500.000", t)
        ' 500 / 0.014142 = 35355.3, which is written as 1/35355.
        Assert.Contains("1/35355", t)
        ' In table 7 the azimuth is written with spaces between its parts, not with degree, minute
        ' and second signs.
        Assert.Contains("53 07 48.37", t)
        ' Tables 6 and 7 (cells run together): H 21.111 and 24.333; dH 3.222, mdH sqrt(3² + 4²) mm = 0.005.
        Assert.Contains("1000.0002000.000 21.111", t)
        Assert.Contains("1300.0002400.000 24.333", t)
        Assert.Contains("3.2220.005", t)
        ' The diagram: the baseline drawn from A001 to B001 (drawing x = Y, y = X).
        Assert.Contains("2000,1000-2400,1300", drawn)
    End Sub

    <Fact>
    Public Sub TbcReportGivesTheSevenTables()
        ' The network adjustment page (zone, grid and geodetic coordinates, adjusted observations) and one
        ' baseline page A001-B001 beside it; the same two points as above.
        Dim reportFolder = Path.Combine(Folder, "tbc")
        ' Only the adjustment page is picked. The baseline page beside it is written to the same
        ' folder but is never named to the form.
        Dim adj = TempFile(reportFolder, "adj.html",
            "<html><body><h1>Network Adjustment Report</h1>",
            "<table><tr><td>Zone:</td><td>VN2000 105 45</td></tr></table>",
            "<h2>Adjusted Grid Coordinates</h2><table>",
            "<tr><td><a>A001</a></td><td>2000.000</td><td>0.010</td><td>1000.000</td><td>0.010</td><td>10.000</td><td>0.020</td></tr>",
            "<tr><td><a>B001</a></td><td>2400.000</td><td>0.010</td><td>1300.000</td><td>0.010</td><td>11.000</td><td>0.020</td></tr>",
            "</table><h2>Adjusted Geodetic Coordinates</h2><table>",
            "<tr><td><a>A001</a></td><td>21°30'45.123""N</td><td>105°45'00.000""E</td><td>12.345</td></tr>",
            "<tr><td><a>B001</a></td><td>21°30'55.000""N</td><td>105°45'10.000""E</td><td>13.345</td></tr>",
            "</table><h2>Adjusted ECEF Coordinates</h2>",
            "<h2>Adjusted GPS Observations</h2><table>",
            "<tr><td><a>A001 --&gt; B001 (PV1)</a></td><td>Az. 53°07'48""</td><td>1.5 sec</td><td>0.2 sec</td></tr>",
            "<tr><td></td><td>Ht. 1.000m</td><td>0.010m</td><td>0.001m</td></tr>",
            "<tr><td></td><td>Dist. 500.000m</td><td>0.005m</td><td>0.002m</td></tr>",
            "</table><h2>Covariance Terms</h2><table><tr><td><a>A001</a></td></tr></table></body></html>")
        ' This baseline page supplies table 1's DX, DY and DZ, its RMS of 0.010 and its ratio of
        ' 5.200.
        TempFile(reportFolder, "bl1.html",
            "<html>", "<body>", "<h1>Baseline Observation</h1>",
            "<p>From: A001 Grid 1000.000</p>", "<p>To: B001 Grid 1300.000</p>",
            "<p>Horizontal precision: 0.005 m RMS: 0.010 m Ratio: 5.200 x</p>",
            "<p>DX 100.000 m DY 200.000 m DZ 300.000 m</p></body></html>")
        Dim f = Gps()
        TypeIn(adj, Sub() Press(f.btAdjustmentTBC))
        ' After the TBC page is picked, the box holds the page's folder, not the file.
        Assert.Equal(reportFolder, f.txtPathReportTBC.Text)
        CloseDialogs(Sub() Press(f.CmdBientapTBC))
        Dim t = Doc().rtfText.Text
        Dim drawn = Lines()
        Done(f)
        Assert.True(File.Exists(Path.Combine(reportFolder, "KQBSGPS.doc")))
        Assert.Contains("A001 B001 100.000 200.000 300.000 0.010 5.200", t)   ' table 1: the baseline page
        Assert.Contains("500.002", t)                 ' table 3.2: 500.000 + 0.002
        Assert.Contains("1/35355", t)                 ' table 7, as above
        Assert.Contains("2000,1000-2400,1300", drawn)
    End Sub

    <Fact>
    Public Sub CompassReportGivesTheSevenTables()
        ' The adjustment page (title, central meridian, baselines with their corrections, 2D coordinates,
        ' heights) and the baseline solution file A001-B001 in the project's Res folder; the same two points.
        Dim reportFolder = Path.Combine(Folder, "compass", "Report")
        ' The adjustment page sits in a Report folder. Its baseline row gives adjusted values, and
        ' the row after it gives the corrections.
        Dim adj = TempFile(reportFolder, "adj.html",
            "<HTML><HEAD><TITLE>PROJ2 Adjustment Report</TITLE></HEAD>", "<BODY><P>Error Ellipse</P><TABLE>",
            Row("L0", "=", "105:45", "Central meridian"), "</TABLE><P>RMS/Relative error</P><TABLE>",
            Row("A001->B001", "100.003", "200.004", "300.005", "374.173", "0.002", "1/200000"),
            Row("0.003", "0.004", "0.005", "0.007"), "</TABLE><P>Table of 2D Coordinate</P><TABLE>",
            Row("A001", "1000.000", "0.010", "2000.000", "0.010", "0.014"),
            Row("B001", "1300.000", "0.010", "2400.000", "0.010", "0.014"), "</TABLE><P>Go to top</P>",
            "<P>Height fitting Coordinate</P><TABLE>", Row("A001", "10.000", "0.020"), Row("B001", "11.000", "0.020"),
            "</TABLE><P>Go to top</P></BODY></HTML>")
        ' The baseline solution file sits in the sibling Res folder. Its name here is the two
        ' station names in lower case, run together.
        TempFile(Path.Combine(Folder, "compass", "Res"), "a001b001.isb", "Station: A001 B001", "Ratio = 5.2 *", "RMS : 0.010", "")
        Dim f = Gps()
        TypeIn(adj, Sub() Press(f.btAdjustmentCompass))
        ' As with TBC, the box shows the folder of the picked page.
        Assert.Equal(reportFolder, f.txtPathReportCompass.Text)
        CloseDialogs(Sub() Press(f.CmdBientapCompass))
        Dim t = Doc().rtfText.Text
        Dim drawn = Lines()
        Done(f)
        Assert.True(File.Exists(Path.Combine(reportFolder, "KQBSGPS.doc")))
        ' 100.003 − 0.003 = 100.000, 200.004 − 0.004 = 200.000 and 300.005 − 0.005 = 300.000.
        Assert.Contains("A001 B001 100.000 200.000 300.000 0.010 5.200", t)   ' table 1: adjusted minus correction
        Assert.Contains("1/35355", t)                 ' table 7, as above
        Assert.Contains("2000,1000-2400,1300", drawn)
    End Sub

    <Fact>
    Public Sub CompassReportKeepsTrianglesWhoseNamesRunTogether()
        ' Triangles 1-2-12 and 1-2-21: "21" occurs inside "1" & "2" & "12" joined, yet it is a triangle of its own.
        ' 1-2-12 closes exactly; 1-2-21 misses by 0.010 m over 341.428 m, and it is the worst.
        Dim reportFolder = Path.Combine(Folder, "compass2", "Report")
        ' Summing the vectors, 1→2 (100, 0, 0) plus 2→12 (0, 100, 0) plus 12→1 (−100, −100, 0)
        ' gives 0. For the other triangle, 1→2 plus 2→21 (0, 0, 100) plus 21→1 (−100, 0, −100.010)
        ' leaves −0.010 in DZ. Its perimeter is 100 + 100 + 141.428 = 341.428, and 341.428 / 0.010
        ' = 34142.8, written as 1/34143.
        Dim adj = TempFile(reportFolder, "adj.html",
            "<HTML><HEAD><TITLE>PROJ3 Adjustment Report</TITLE></HEAD>", "<BODY><P>Error Ellipse</P><TABLE>",
            Row("L0", "=", "105:45", "Central meridian"), "</TABLE><P>RMS/Relative error</P><TABLE>",
            Row("1->2", "100.000", "0.000", "0.000", "100.000", "0.002", "1/50000"), Row("0", "0", "0", "0"),
            Row("2->12", "0.000", "100.000", "0.000", "100.000", "0.002", "1/50000"), Row("0", "0", "0", "0"),
            Row("12->1", "-100.000", "-100.000", "0.000", "141.421", "0.002", "1/70000"), Row("0", "0", "0", "0"),
            Row("2->21", "0.000", "0.000", "100.000", "100.000", "0.002", "1/50000"), Row("0", "0", "0", "0"),
            Row("21->1", "-100.000", "0.000", "-100.010", "141.428", "0.002", "1/70000"), Row("0", "0", "0", "0"),
            "</TABLE><P>Table of 2D Coordinate</P><TABLE>",
            Row("1", "1000.000", "0.010", "2000.000", "0.010", "0.014"), Row("12", "1100.000", "0.010", "2000.000", "0.010", "0.014"),
            Row("2", "1000.000", "0.010", "2100.000", "0.010", "0.014"), Row("21", "1100.000", "0.010", "2100.000", "0.010", "0.014"),
            "</TABLE><P>Go to top</P><P>Height fitting Coordinate</P><TABLE>", Row("1", "10.000", "0.020"), Row("12", "11.000", "0.020"),
            Row("2", "12.000", "0.020"), Row("21", "13.000", "0.020"), "</TABLE><P>Go to top</P></BODY></HTML>")
        Dim f = Gps()
        TypeIn(adj, Sub() Press(f.btAdjustmentCompass))
        CloseDialogs(Sub() Press(f.CmdBientapCompass))
        Dim t = Doc().rtfText.Text
        ' The returned lines are not used here; the call is made only so the drawing is closed
        ' unsaved.
        Lines()
        Done(f)
        Assert.Contains("Tổng số tam giác: 2", t)
        Assert.Contains("tam giác lớn nhất: (1--2--21) = 1/34143", t)
    End Sub

    ' No page picked yet (the box holds its hint, or nothing), no TTC adjustment page beside the vector page, or a page
    ' without the table the job reads: a message, and no report is written or offered.
    <Theory>
    <InlineData("GPSPro", "", "Path/File access error")>
    <InlineData("GPSPro", "Obs", "không có cạnh đo (Obs) hoặc bảng Accuracy of Wgs84coordinate")>
    <InlineData("TTC", "3D Network Adjustment", "Path/File access error")>
    <InlineData("TTC", "Number of GPS Baselines", "không có mục Number of GPS Baselines")>
    <InlineData("TBC", "", "Could not find file")>
    <InlineData("TBC", "Adjusted Geodetic Coordinates", "không có bảng Adjusted Geodetic Coordinates")>
    <InlineData("Compass", "", "Could not find file")>
    <InlineData("Compass", "L0", "không có kinh tuyến trục L0")>
    <InlineData("Compass", "Table of 2D Coordinate", "không có bảng Table of 2D Coordinate")>
    Public Sub AMissingPageOrTableStopsWithAMessage(ByVal program As String, ByVal missing As String, ByVal message As String)
        Dim reportFolder = Path.Combine(Folder, "missing", "Report")
        ' The one page carries the markers every program looks for: the TTC heading, L0, the 2D
        ' coordinate table and both TBC headings. Removing any one marker therefore leaves the
        ' others in place.
        Dim adj = TempFile(reportFolder, "adj.html", "<html><body><h1>Network Adjustment Report</h1><p>3D Network Adjustment<br></p><p>Error Ellipse</p>", "<table>" & Row("L0", "=", "105:45", "Central meridian") & "</table>",
            "<h2>Adjusted Grid Coordinates</h2><p>Table of 2D Coordinate</p><table><tr><td><a>A001</a></td><td>2000.000</td><td>0.010</td><td>1000.000</td></tr></table>",
            "<h2>Adjusted Geodetic Coordinates</h2><h2>Adjusted ECEF Coordinates</h2></body></html>")
        ' String.Replace throws an ArgumentException when the text to find is empty. For an empty
        ' case, "-" is replaced by "-" instead, which leaves the page unchanged.
        File.WriteAllText(adj, File.ReadAllText(adj).Replace(If(missing = "", "-", missing), "-"))
        ' The page's folder already exists, so File.Delete simply does nothing when there is no
        ' report. Clearing any earlier report means the final assertion checks only this run.
        File.Delete(Path.Combine(reportFolder, "KQBSGPS.doc"))
        Dim f = Gps()
        ' With nothing missing, no page is picked, so the path box keeps what it started with. Any
        ' program name other than TBC, TTC or GPSPro falls through to the Compass button.
        If missing <> "" Then TypeIn(adj, Sub() Press(If(program = "TBC", f.btAdjustmentTBC, If(program = "TTC", f.btVectorProcessTTC, If(program = "GPSPro", f.btReadGPSPro, f.btAdjustmentCompass)))))
        ' Here the fall-through goes to GPSPro: any name other than TBC, Compass or TTC presses
        ' the GPSPro command.
        Dim seen = CloseDialogs(Sub() Press(If(program = "TBC", f.CmdBientapTBC, If(program = "Compass", f.CmdBientapCompass, If(program = "TTC", f.CmdBientapTTC, f.CmdBientapGPSPro)))))
        Done(f)
        ' Exactly one dialog must appear, and it must carry the expected message.
        Assert.Single(seen)
        Assert.Contains(message, seen(0))
        Assert.False(File.Exists(Path.Combine(reportFolder, "KQBSGPS.doc")))
    End Sub

    <Fact>
    Public Sub TtcReportGivesTheSevenTables()
        ' The baseline processing page and the 3D network adjustment page in one folder (the same two
        ' points and baseline as above); picking the first finds the second.
        Dim reportFolder = Path.Combine(Folder, "ttc")
        ' The vector page gives the two station names in linked cells, the vector as three values
        ' split by " / ", and the ratio and RMS in a single cell.
        Dim vec = TempFile(reportFolder, "vector.htm", "<html>", "<body><p>Postprocessing Report <br></p>", "<table>",
            "<tr><td></td><td><a>A001</a></td><td><a>B001</a></td></tr>",
            "<tr><td>Baseline Vector</td><td>100.000 m / 200.000 m / 300.000 m</td></tr>",
            "<tr><td>Ratio 5.2&nbsp;RMS: 10&nbsp;</td></tr>", "</table></body></html>")
        ' For example, tr("a|b") gives "<tr><td>a</td><td>b</td></tr>". Each "|" becomes a cell
        ' boundary.
        Dim tr = Function(c As String) "<tr><td>" & c.Replace("|", "</td><td>") & "</td></tr>"
        ' The adjustment page is kept in no variable. The job has to find it in the same folder as
        ' the picked vector page.
        TempFile(reportFolder, "adjust.htm", "<html>", "<body><p>3D Network Adjustment<br></p>", "<table>",
            "<tr><td><b>Zone</b></td>  <td>VN2000 105 45</td></tr>",
            "<tr><td>Number of GPS Baselines</td>" & vbTab & "<td>1</td></tr>",
            "<tr><td>Number of Control Points in National System</td>" & vbTab & "<td>1</td></tr>",
            "<tr><td>Number of Adjusted Points</td>" & vbTab & "<td>2</td></tr>",
            "<tr><td>Standard Error of Unit Weight</td>" & vbTab & "<td>1.2</td></tr>", "</table><table>",
            tr("<a>A001-B001</a>|100.000|1|200.000|1|300.000|Double"), "</table>",
            "<p>Adjusted Baselines in WGS84</p><table>",
            "<tr><td><a>A001-B001</a></td><td>100.003</td><td>3</td><td>200.004</td><td>4</td><td>300.005</td><td>5</td>  </tr>", "</table>",
            "<p>Adjusted Points in WGS84 (Cart. Coordinates and Std.Dev.)</p><table>",
            tr("<a>A001</a>|-1600000.000 m|1 mm|5700000.000 m|1 mm|2300000.000 m|1 mm"),
            tr("<a>B001</a>|-1600100.000 m|1 mm|5700200.000 m|1 mm|2300300.000 m|1 mm"), "</table>",
            "<p>Adjusted Points in WGS84 (Geogr. Coordinates and Std.Dev.)</p><table>",
            tr("<a>A001</a>|N 21°30'45.12300""|1 mm|E 105°45'00.00000""|1 mm|12.345 m|2 mm"),
            tr("<a>B001</a>|N 21°30'55.00000""|1 mm|E 105°45'10.00000""|1 mm|13.345 m|2 mm"), "</table>",
            "<p>Adjusted Points (Plane Coord. and Std.Dev.)</p><table>",
            tr("<a>A001</a>|1000.000 m|10 mm|2000.000 m|10 mm|10.000 m|20 mm"),
            tr("<a>B001</a>|1300.000 m|10 mm|2400.000 m|10 mm|11.000 m|20 mm"), "</table></body></html>")
        Dim f = Gps()
        TypeIn(vec, Sub() Press(f.btVectorProcessTTC))
        ' Backslashes in the box's text are turned into forward slashes before it is compared with
        ' the path built by Path.Combine.
        Assert.Equal(Path.Combine(reportFolder, "adjust.htm"), f.txtPath3DAdjustmentTTC.Text.Replace("\", "/"))
        CloseDialogs(Sub() Press(f.CmdBientapTTC))
        Dim t = Doc().rtfText.Text
        Dim drawn = Lines()
        Done(f)
        Assert.True(File.Exists(Path.Combine(reportFolder, "KQBSGPS.doc")))
        ' RMS 10 on the vector page appears in the table as 0.010, and ratio 5.2 as 5.200.
        Assert.Contains("A001 B001 100.000 200.000 300.000 0.010 5.200", t)   ' table 1: the vector page
        Assert.Contains("1/35355", t)                 ' table 7, as above
        Assert.Contains("2000,1000-2400,1300", drawn)
    End Sub

End Class
