' frmGoogleMaps shows a coordinate file's points on the map (GMap.NET stand-in) and picks points on it.
Imports System.Reflection
Imports CalviMex

Public Class MapTests

    ''' <summary>
    ''' Non-public instance members are needed here: Control's protected OnMouse* methods, the
    ''' grid's OnUserDeletingRow, the form's Table1_CellDoubleClick handler and its private
    ''' _splitContainer1 and _locations fields.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>frmGoogleMaps opened from Hiện thị → Xem điểm trên GoogleMaps, on Hà Nội's meridian (105°00', zone 3°).</summary>
    Private Function Map() As frmGoogleMaps
        Dim f = CType(ByMenu(Doc().mnuGoogleMaps, "frmGoogleMaps"), frmGoogleMaps)
        f.tcboTinh.Text = "Hà Nội"
        f.tcboMuichieu.Text = "3*"
        ' The pixel offsets used later (15 px above a marker's point to land on its pin, 40 px to
        ' the right to miss it) are measured at this zoom.
        f.GMapControl1.Zoom = 18
        Return f
    End Function

    ''' <summary>Thao tác tệp → Mở tệp tọa độ on a file with these lines, typed into the open dialog; the messages shown.</summary>
    Private Function OpenFile(ByVal f As frmGoogleMaps, ByVal ParamArray lines() As String) As List(Of String)
        ' Only messages containing ": " are kept, the form of the "Thông báo: ..." texts the tests
        ' compare with, so an empty list means the file opened without such a message.
        Return TypeIn(TempFile("", "map-tests.txt", lines), Sub() f.mnuOpen.PerformClick()).Where(Function(m) m.Contains(": ")).ToList()
    End Function

    Private Function Markers(ByVal f As frmGoogleMaps) As List(Of GMap.NET.WindowsForms.GMapMarker)
        ' Markers and drawn polygons are both read from the first overlay, so this assumes the
        ' form has created it.
        Return f.GMapControl1.Overlays(0).Markers.ToList()
    End Function

    Private Function Cell(ByVal f As frmGoogleMaps, ByVal row As Integer, ByVal col As Integer) As String
        ' CStr turns an empty cell's Nothing into "", so a row with no value reads as "" rather
        ' than failing.
        Return Trim(CStr(f.Table1.Rows(row).Cells(col).Value))
    End Function

    ''' <summary>Raises a mouse event of the map control at (x, y), as the user's mouse does.</summary>
    Private Sub Mouse(ByVal f As frmGoogleMaps, ByVal name As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        ' The protected handler is invoked on the map control itself, so its own overrides run
        ' with one click, no wheel delta, and the given pixel.
        GetType(Control).GetMethod(name, Flags).Invoke(f.GMapControl1, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    <Theory>
    <InlineData("VN2000 (XY)", "A 2326000.000 589000.000 nha", "VN2000 (XY)", "2326000.000", "nha", 21.0267, 105.8572)>
    <InlineData("WGS84 (XY)", "A 2326000.000 589000.000", "WGS84 (XY)", "2326000.000", "", 21.0267, 105.8572)>
    <InlineData("WGS84 (BL)", "A 21 01 30 105 48 00 nha", "WGS84 (BL)", "21 01 30", "nha", 21.025, 105.8)>
    <InlineData("VN2000 (BL)", "A 21 01 30 105 48 00", "VN2000 (BL)", "21 01 30", "", 21.025, 105.8)>
    Public Sub OpenedFileBecomesRowsAndMarkers(ByVal header As String, ByVal line As String, ByVal system As String, ByVal x As String, ByVal code As String, ByVal lat As Double, ByVal lng As Double)
        Dim f = Map()
        Assert.Empty(OpenFile(f, header, line))
        Assert.Equal(system, f.tcboHetoado.Text)
        ' Column 3 holds the code; an empty code reads back as "".
        Assert.Equal({"A", x, code}, {Cell(f, 0, 0), Cell(f, 0, 1), Cell(f, 0, 3)})
        ' Single also proves that exactly one marker carries the name A.
        Dim m = Markers(f).Single(Function(k) k.ToolTipText = "A")
        ' VN2000 lies within a few seconds of WGS84 here.
        Assert.InRange(m.Position.Lat, lat - 0.003, lat + 0.003)
        Assert.InRange(m.Position.Lng, lng - 0.003, lng + 0.003)
        Done(f)
    End Sub

    <Theory>
    <InlineData("A 2326000.000 589000.000", "Thông báo: Không nhận ra dạng tọa độ, dòng đầu tiên phải định dạng tọa độ.", 2)>
    <InlineData("WGS84 (BL)", "Thông báo lỗi: Tệp số liệu nhập không đúng định dạng.", 0)>
    Public Sub BadFileGivesItsMessage(ByVal first As String, ByVal message As String, ByVal markerCount As Integer)
        Dim f = Map()
        ' With an unrecognised first line, the two XY lines after it still become markers (2).
        ' Under a BL header those XY lines give no markers at all (0).
        Assert.Contains(message, OpenFile(f, first, "B 2326100.000 589100.000", "C 2326200.000 589200.000"))
        Assert.Equal(markerCount, Markers(f).Count)
        Done(f)
    End Sub

    <Fact>
    Public Sub DoubleClickAddsPointWithVN2000XYAndMouseMoveShowsIt()
        Dim f = Map()
        f.tcboHetoado.Text = "VN2000 (XY)"
        ' Centring the map on (21.0, 105.8) makes the control's middle pixel, used below, stand
        ' for that lat/lng.
        f.GMapControl1.Position = New GMap.NET.PointLatLng(21.0, 105.8)
        Dim cx = f.GMapControl1.Width \ 2, cy = f.GMapControl1.Height \ 2
        Mouse(f, "OnMouseDoubleClick", MouseButtons.Left, cx, cy)
        Assert.Equal("P1", Cell(f, 0, 0))
        Assert.Equal("P1", Markers(f).Single().ToolTipText)
        ' By hand (Snyder's transverse Mercator series after the same seven-parameter shift): 2323160.78, 582973.77.
        Assert.InRange(Val(Cell(f, 0, 1)), 2323160.78 - 1, 2323160.78 + 1)
        Assert.InRange(Val(Cell(f, 0, 2)), 582973.77 - 1, 582973.77 + 1)
        ' Over the point, the status bar shows its VN2000 X and Y exactly as the table's columns 1
        ' and 2 hold them.
        Mouse(f, "OnMouseMove", MouseButtons.None, cx, cy)
        Assert.Equal("VN2000(X;Y) " & Cell(f, 0, 1) & "; " & Cell(f, 0, 2), f.stLabel1.Text)
        ' On its pin the marker shows its lat/lng, off it its name again.
        Mouse(f, "OnMouseMove", MouseButtons.None, cx, cy - 15)
        ' The pin tooltip is two lines, "Lat=..." and "Lng=..." joined by CRLF. It must give back
        ' the double-clicked position to 1e-5°.
        Dim g = Text.RegularExpressions.Regex.Match(Markers(f)(0).ToolTipText, "^Lat=(\S+)\r\nLng=(\S+)$").Groups
        Assert.InRange(Val(g(1).Value), 20.99999, 21.00001)
        Assert.InRange(Val(g(2).Value), 105.79999, 105.80001)
        Mouse(f, "OnMouseMove", MouseButtons.None, cx + 40, cy)
        Assert.Equal("P1", Markers(f)(0).ToolTipText)
        ' The table's point back to the map: its row centres the map on it.
        f.GMapControl1.Position = New GMap.NET.PointLatLng(0, 0)
        ' The event args are column 3 and the row index. Row -1 is the header.
        Dim dbl = Sub(row As Integer) f.GetType().GetMethod("Table1_CellDoubleClick", Flags).Invoke(f, {f.Table1, New DataGridViewCellEventArgs(3, row)})
        ' The meridian typed as whole degrees is 105°00' too; the header and a blank row of a BL table move nothing.
        f.txtDoPhut.Text = "105"
        dbl(0) : dbl(-1)
        f.tcboHetoado.Text = "WGS84 (BL)" : f.Table1.RowCount = 3
        dbl(2)
        ' The position set by row 0's VN2000 X and Y is still in place after the header and the
        ' blank BL row, so neither of those moved it.
        Assert.InRange(f.GMapControl1.Position.Lat, 20.99999, 21.00001)
        Assert.InRange(f.GMapControl1.Position.Lng, 105.79999, 105.80001)
        Done(f)
    End Sub

    <Fact>
    Public Sub ViewGmapsShowsTypedPointsAsMarkers()
        Dim f = Map()
        f.tcboHetoado.Text = "WGS84 (BL)"
        ' A third, blank row is left in the table. The marker check below shows that it yields no
        ' marker.
        f.Table1.RowCount = 3
        f.Table1.Rows(0).SetValues("K1", "21 00 00", "105 30 00")
        f.Table1.Rows(1).SetValues("K2", "21 00 36", "105 30 36")
        f.mnuViewGmaps.PerformClick()
        Assert.Equal({"K1", "K2"}, Markers(f).Select(Function(m) m.ToolTipText).ToArray())
        ' For K2, 21 00 36 is 21 + 36/3600 = 21.01 and 105 30 36 is 105 + 30/60 + 36/3600 =
        ' 105.51, compared to 9 decimals.
        Assert.Equal(21.01, Markers(f)(1).Position.Lat, 9)
        Assert.Equal(105.51, Markers(f)(1).Position.Lng, 9)
        Done(f)
    End Sub

    <Fact>
    Public Sub SaveWritesTheLayoutOpenReads()
        Dim f = Map()
        OpenFile(f, "VN2000 (XY)", "A 2326000.000 589000.000 nha", "B 2326100.000 589100.000")
        Dim p = Path.Combine(Path.GetTempPath(), "map-tests-saved.txt")
        ' The file is deleted first, so its contents afterwards can only come from this save.
        File.Delete(p)
        TypeIn(p, Sub() f.mnuSave.PerformClick())
        ' The saved layout repeats the opened one: the coordinate system line, then name, X, Y and
        ' the code. Nothing is written for a missing code.
        Assert.Equal({"VN2000 (XY)", "A 2326000.000 589000.000 nha", "B 2326100.000 589100.000"}, File.ReadAllLines(p))
        ' Cancel, after an earlier open and save, neither reloads the file over an edit nor saves over the file.
        f.Table1.Rows(0).Cells(0).Value = "A2"
        Answer(Sub() f.mnuOpen.PerformClick(), Function(d) ClickButton(d, "Cancel"))
        Assert.Equal("A2", Cell(f, 0, 0))
        Answer(Sub() f.mnuSave.PerformClick(), Function(d) ClickButton(d, "Cancel"))
        Assert.Equal("A 2326000.000 589000.000 nha", File.ReadAllLines(p)(1))
        Done(f)
    End Sub

    <Fact>
    Public Sub GEarthWritesThePointsAsKml()
        Dim f = Map()
        OpenFile(f, "WGS84 (BL)", "A 21 01 30 105 48 00", "B 21 02 00 105 49 00")
        ' Google Earth output goes to a fixed KML.kml under Personal\CalviMex, which is cleared so
        ' that only this run's output is read.
        Dim kml = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "CalviMex", "KML.kml")
        File.Delete(kml)
        f.mnuGEarth.PerformClick()
        Dim text = File.ReadAllText(kml)
        Assert.Equal(2, System.Text.RegularExpressions.Regex.Matches(text, "<Placemark>").Count)
        Assert.Contains("<name>B</name>", text)
        ' KML lists longitude, latitude, altitude. Point A's 21 01 30 and 105 48 00 become 21.025
        ' and 105.8.
        Assert.Contains("<coordinates>105.8,21.025,0</coordinates>", text)
        Done(f)
    End Sub

    <Theory>
    <InlineData("VN2000 (XY)", "GM2 2326100.000 589100.000", 589100.0, 2326100.0)>
    <InlineData("WGS84 (BL)", "GM2 21 01 30 105 48 00", 583156.17, 2325820.51)>
    Public Sub ViewCADPlotsThePointsInTheDrawing(ByVal header As String, ByVal line As String, ByVal x As Double, ByVal y As Double)
        Dim f = Map()
        ' Mid(line, 5) drops the "GM2 " prefix, so GM1 carries the same coordinates as GM2.
        OpenFile(f, header, "GM1 " & Mid(line, 5), line)
        f.mnuViewCAD.PerformClick()
        Pump()
        Dim draw = CalviMex.My.MyProject.Forms.frmDrawing.Draw
        ' Point labels are looked up on the drawing layer named "diem".
        Dim layer = mdCadApi3.GetIdLayer("diem")
        Dim found As New List(Of Integer)
        Dim h = draw.LayerGetFirstEntity(layer)
        ' Entity handles are walked until the layer returns 0. Every text reading GM2 is collected
        ' and the last one is checked.
        Do While h <> 0
            If draw.TextGetText(h) = "GM2" Then found.Add(h)
            h = draw.LayerGetNextEntity(layer, h)
        Loop
        ' A BL point is projected on Hà Nội's meridian 105°00' (zone 3°); by hand (Snyder's series): 2325820.51, 583156.17.
        Assert.Equal(x, draw.TextGetX(found.Last()), 2)
        ' The drawing's X takes the file's second number and its Y the first: X 2326100 becomes
        ' drawing Y, and Y 589100 becomes drawing X.
        Assert.Equal(y, draw.TextGetY(found.Last()), 2)
        Done(f)
        Done(CalviMex.My.MyProject.Forms.frmDrawing)
    End Sub

    <Fact>
    Public Sub DrawButtonDrawsAChainFromClicksAndTableButtonHidesTheTable()
        Dim f = Map()
        f.tbDraw_Polygone.PerformClick()
        Mouse(f, "OnMouseClick", MouseButtons.Left, 100, 100)
        Mouse(f, "OnMouseClick", MouseButtons.Left, 200, 150)
        Mouse(f, "OnMouseClick", MouseButtons.Left, 250, 250)
        ' The right click ends the first chain after three vertices, PL1_0 to PL1_2.
        Mouse(f, "OnMouseClick", MouseButtons.Right, 0, 0)
        Mouse(f, "OnMouseClick", MouseButtons.Left, 300, 100)
        f.tbDraw_Polygone.PerformClick()
        Mouse(f, "OnMouseClick", MouseButtons.Left, 50, 50)
        ' Of the two left clicks after the right click, one on each side of the second toggle, the
        ' table shows just one more vertex, PL2_0. Row 4 stays empty.
        Assert.Equal({"PL1_0", "PL1_1", "PL1_2", "PL2_0"}, Enumerable.Range(0, 4).Select(Function(r) Cell(f, r, 0)).ToArray())
        Assert.Equal("", Cell(f, 4, 0))
        Assert.Equal(2, f.GMapControl1.Overlays(0).Polygons.Count)
        ' The second polygon ends at the lat/lng of the third left click, (250, 250).
        Assert.Equal(f.GMapControl1.FromLocalToLatLng(250, 250), f.GMapControl1.Overlays(0).Polygons(1).To.Value)
        ' The table lives in the private split container, so its visibility is read from that
        ' field.
        Dim table = CType(f.GetType().GetField("_splitContainer1", Flags).GetValue(f), SplitContainer)
        Assert.True(table.Visible)
        f.tbTable.PerformClick()
        Assert.False(table.Visible)
        Done(f)
    End Sub

    <Fact>
    Public Sub DeletedRowTakesItsLocationAndMarkerOffTheMap()
        Dim f = Map()
        Mouse(f, "OnMouseDoubleClick", MouseButtons.Left, 100, 100)
        Mouse(f, "OnMouseDoubleClick", MouseButtons.Left, 200, 200)
        ' _locations is the form's list of named points, checked beside the grid and the markers.
        Dim locations = CType(f.GetType().GetField("_locations", Flags).GetValue(f), MyBindingList)
        ' The Delete key on a selected row, as on Windows: UserDeletingRow, then the row goes (Mono's grid skips the event).
        Dim row = f.Table1.Rows(0)
        GetType(DataGridView).GetMethod("OnUserDeletingRow", Flags).Invoke(f.Table1, {New DataGridViewRowCancelEventArgs(row)})
        f.Table1.Rows.Remove(row)
        ' Removing P1's row takes it out of the grid, the markers and the locations list alike,
        ' leaving only P2 in each.
        Assert.Equal("P2", Cell(f, 0, 0))
        Assert.Equal("P2", Markers(f).Single().ToolTipText)
        Assert.Equal("P2", locations.Single().Name)
        Done(f)
    End Sub

    <Fact>
    Public Sub FormKeepsItsSettingsAndFitsTheMapToItsSize()
        ' Deleting the saved settings key makes the form start from its defaults.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\App\CalviMex-frmGoogleMaps", False)
        Dim f = Map()
        ' Choosing a map type by name swaps the control's provider instance.
        f.tbCbGMapsType.SelectedItem = "OviMap"
        Assert.Same(GMap.NET.MapProviders.OviMapProvider.Instance, f.GMapControl1.MapProvider)
        f.Width = 900
        Dim table = CType(f.GetType().GetField("_splitContainer1", Flags).GetValue(f), SplitContainer)
        ' After resizing, the table sits 20 px from the form's right edge, and the map is 100 px
        ' shorter than the form.
        Assert.Equal(900 - table.Width - 20, table.Left)
        Assert.Equal(f.Height - 100, f.GMapControl1.Height)
        Done(f)
        ' Closing the form writes the chosen map type under GMapsType in this key.
        Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\App\CalviMex-frmGoogleMaps")
        Assert.Equal("OviMap", key.GetValue("GMapsType"))
        ' A newly opened map form shows the stored type again.
        Assert.Equal("OviMap", Map().tbCbGMapsType.Text)
        Done(OpenForm("frmGoogleMaps"))
    End Sub

End Class
