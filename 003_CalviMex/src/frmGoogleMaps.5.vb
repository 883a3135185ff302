' Loads point lists from coordinate text files into Table1, shows them on the GMap.NET map, clears
' them for a new job, switches the map's tile provider and writes the points out as a KML
' placemark file. mnuOpen_Click reads a header line that names the coordinate system, then reads
' one row per line through TachXau and MangXau, and then hands control to mnuViewGmaps_Click.
' ExportKML reads the same Table1 rows alongside the diem entries, so row i of the table and entry
' i of diem must describe the same point. mnuOpen_Click and ExportKML both use file number 1, so
' it must be closed before either one runs again.
Partial Public Class frmGoogleMaps
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------
    '----------------Xuất ra tệp KML -----------------------------------------------------
    '------------------------------------------------------------------------------------

    Private Sub ExportKML()
        ' File number 1 is also used by mnuOpen_Click, so both must never be open at once. Output
        ' mode overwrites any earlier KML.kml, and the CalviMex folder must already exist.
        FileOpen(1, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KML.kml", OpenMode.Output)
        ' The header declares the KML 2.2 namespace and the Google extension namespace, so that
        ' Google Earth and other KML readers accept the file.
        PrintLine(1, "<?xml version=""1.0"" encoding=""UTF-8""?>")
        PrintLine(1, "<kml xmlns=""http://www.opengis.net/kml/2.2"" xmlns:gx=""http://www.google.com/kml/ext/2.2"" xmlns:kml=""http://www.opengis.net/kml/2.2"" xmlns:atom=""http://www.w3.org/2005/Atom"">")
        PrintLine(1, "<Document>")
        ' Every placemark refers to #waypoint, and this StyleMap sends the normal state to
        ' waypoint_n and the highlight state to waypoint_h. Both use the same icon, and the
        ' highlighted one is drawn at 1.2 times the size.
        PrintLine(1, "  <StyleMap id=""waypoint"">")
        PrintLine(1, "      <Pair>")
        PrintLine(1, "          <key>normal</key>")
        PrintLine(1, "          <styleUrl>#waypoint_n</styleUrl>")
        PrintLine(1, "      </Pair>")
        PrintLine(1, "      <Pair>")
        PrintLine(1, "          <key>highlight</key>")
        PrintLine(1, "          <styleUrl>#waypoint_h</styleUrl>")
        PrintLine(1, "      </Pair>")
        PrintLine(1, "  </StyleMap>")
        PrintLine(1, "  <Style id=""waypoint_h"">")
        PrintLine(1, "      <IconStyle>")
        PrintLine(1, "          <scale>1.2</scale>")
        ' Tabs and spaces are mixed here. This changes only the file's layout and has no effect on
        ' how the KML is read.
        PrintLine(1, vbTab & vbTab & vbTab & "<Icon>")
        PrintLine(1, vbTab & vbTab & vbTab & "    <href>http://maps.google.com/mapfiles/kml/pal4/icon61.png</href>")
        PrintLine(1, vbTab & vbTab & vbTab & "</Icon>")
        PrintLine(1, "      </IconStyle>")
        PrintLine(1, "  </Style>")
        PrintLine(1, "  <Style id=""waypoint_n"">")
        PrintLine(1, "      <IconStyle>")
        PrintLine(1, "          <Icon>")
        PrintLine(1, "              <href>http://maps.google.com/mapfiles/kml/pal4/icon61.png</href>")
        PrintLine(1, "          </Icon>")
        PrintLine(1, "      </IconStyle>")
        PrintLine(1, "  </Style>")

        PrintLine(1, "  <Folder>")
        ' One index, i, reads both diem and Table1.Rows, so Table1 needs at least nd rows in the
        ' same order. When nd is 0, the Folder is written empty.
        For i = 0 To nd - 1
            PrintLine(1, "      <Placemark>")
            PrintLine(1, "          <name>" & diem(i).Ten & "</name>")
            PrintLine(1, "          <styleUrl>#waypoint</styleUrl>")
            ' The description joins the form's coordinate system, KTT and MC texts, then the point
            ' name and Table1 cells 1 to 3, all separated by commas.
            PrintLine(1, " <description> " & tcboHetoado.Text & " KTT " & txtDoPhut.Text & " MC " & tcboMuichieu.Text & "," & diem(i).Ten & "," & Table1.Rows(i).Cells(1).Value & "," & Table1.Rows(i).Cells(2).Value & "," & Table1.Rows(i).Cells(3).Value & "</description>")
            PrintLine(1, "          <Point>")
            ' KML expects longitude, latitude, altitude, so L is written before B and the altitude
            ' is fixed at 0.
            PrintLine(1, "              <coordinates>" & diem(i).L & "," & diem(i).B _
                     & "," & 0 & "</coordinates>")
            PrintLine(1, "          </Point>")
            PrintLine(1, "      </Placemark>")
        Next i
        PrintLine(1, "  </Folder>")
        PrintLine(1, "</Document>")
        PrintLine(1, "</kml>")
        ' Closing the file frees file number 1 so that mnuOpen_Click can use it again.
        FileClose(1)
    End Sub

    Private Sub tbCbGMapsType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbCbGMapsType.SelectedIndexChanged
        ' A text that matches no case leaves the current provider in place.
        Select Case tbCbGMapsType.Text
            Case "BingHybridMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.BingHybridMapProvider.Instance
            Case "BingMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.BingMapProvider.Instance
            Case "BingSatelliteMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.BingSatelliteMapProvider.Instance
            Case "GoogleHybridMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.GoogleHybridMapProvider.Instance
            Case "GoogleMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.GoogleMapProvider.Instance
            Case "GoogleSatelliteMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.GoogleSatelliteMapProvider.Instance
            Case "GoogleTerrainMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.GoogleTerrainMapProvider.Instance
            ' The case string is spelled "OpenCycleLandscapMap", unlike the provider class, and
            ' the combo item must match that spelling exactly to select this provider.
            Case "OpenCycleLandscapMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenCycleLandscapeMapProvider.Instance
            Case "OpenCycleMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenCycleMapProvider.Instance
            Case "OpenCycleTransportMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenCycleTransportMapProvider.Instance
            Case "OpenSeaMapHybrid"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenSeaMapHybridProvider.Instance
            Case "OpenStreetMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenStreetMapProvider.Instance
            Case "OpenStreetMapQuestHybrid"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenStreetMapQuestHybridProvider.Instance
            Case "OpenStreetMapQuest"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenStreetMapQuestProvider.Instance
            Case "OpenStreetMapQuestSattelite"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OpenStreetMapQuestSatteliteProvider.Instance
            Case "OviHybridMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OviHybridMapProvider.Instance
            Case "OviMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OviMapProvider.Instance
            Case "OviSatelliteMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OviSatelliteMapProvider.Instance
            Case "OviTerrainMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.OviTerrainMapProvider.Instance
            Case "WikiMapiaMap"
                GMapControl1.MapProvider = GMap.NET.MapProviders.WikiMapiaMapProvider.Instance
        End Select
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Table1.Clear()
        Reset()
        Dim guess As GMap.NET.PointLatLng = New GMap.NET.PointLatLng(GMapControl1.Position.Lat, GMapControl1.Position.Lng)
        ' This assumes the control already has at least one overlay, and it clears the markers of
        ' the first one only.
        GMapControl1.Overlays(0).Markers.Clear()
        GMapControl1.Position = guess
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        ' Any runtime error in the rest of the method, including a line with too few fields, jumps
        ' to ErrFileOpen.
        On Error GoTo ErrFileOpen
        With dlgCommonDialogOpen
            .Title = "Mở tệp tọa độ"
            .Filter = "Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Cancelling the dialog leaves the method before any file is opened or any row is
            ' changed.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If (dlgCommonDialogOpen.FileName <> "") Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            ' The first line is read as the coordinate-system header and never as a point. The
            ' loop removes every space, so both "WGS84 (XY)" and "WGS84(XY)" match the cases
            ' below, but tabs are not removed.
            dong = LineInput(1)
            dong = Trim(dong)
            While (InStr(dong, " ") <> 0)
                dong = Replace(dong, " ", "")
            End While

            Select Case dong
                Case "WGS84(XY)"
                    tcboHetoado.Text = "WGS84 (XY)"
                    Dim sd As Integer = 0
                    ' Reading stops at end of file or at the first blank line, and any lines after
                    ' that blank line are ignored.
                    While Not (EOF(1))
                        dong = LineInput(1)
                        If Trim(dong) = "" Then
                            Exit While
                        End If
                        ' TachXau fills MangXau with the fields of the current line, and the row
                        ' is built from those fields.
                        Call TachXau(dong)
                        sd = sd + 1
                        ' Setting RowCount to sd + 1 always leaves one empty row after the data.
                        ' For example, after three points RowCount is 4 and rows 0 to 2 hold the
                        ' values.
                        Table1.RowCount = sd + 1
                        Table1.Rows(sd - 1).Cells(0).Value = MangXau(0)
                        Table1.Rows(sd - 1).Cells(1).Value = MangXau(1)
                        Table1.Rows(sd - 1).Cells(2).Value = MangXau(2)
                        ' Cell 3 is written only when a fourth field is present. Otherwise it
                        ' keeps whatever value the row already had.
                        If UBound(MangXau) > 2 Then Table1.Rows(sd - 1).Cells(3).Value = MangXau(3)
                    End While
                Case "WGS84(BL)"
                    tcboHetoado.Text = "WGS84 (BL)"
                    Dim sd As Integer = 0
                    While Not (EOF(1))
                        dong = LineInput(1)
                        If Trim(dong) = "" Then
                            Exit While
                        End If
                        Call TachXau(dong)
                        sd = sd + 1
                        Table1.RowCount = sd + 1
                        Table1.Rows(sd - 1).Cells(0).Value = MangXau(0)
                        ' Lines in BL format need at least seven fields. Fields 1 to 3 fill cell 1
                        ' and fields 4 to 6 fill cell 2, joined by spaces, and field 7 is the code.
                        ' Shorter lines raise an error that goes to the handler.
                        Table1.Rows(sd - 1).Cells(1).Value = MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                        ' Example: the fields "P1 21 01 30.5 105 50 12.3 A" give cell 1 "21 01
                        ' 30.5", cell 2 "105 50 12.3" and code "A".
                        Table1.Rows(sd - 1).Cells(2).Value = MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                        If UBound(MangXau) > 6 Then Table1.Rows(sd - 1).Cells(3).Value = MangXau(7)
                    End While
                Case "VN2000(XY)"
                    tcboHetoado.Text = "VN2000 (XY)"
                    Dim sd As Integer = 0
                    While Not (EOF(1))
                        dong = LineInput(1)
                        If Trim(dong) = "" Then
                            Exit While
                        End If
                        Call TachXau(dong)
                        sd = sd + 1
                        Table1.RowCount = sd + 1
                        Table1.Rows(sd - 1).Cells(0).Value = MangXau(0)
                        Table1.Rows(sd - 1).Cells(1).Value = MangXau(1)
                        Table1.Rows(sd - 1).Cells(2).Value = MangXau(2)
                        If UBound(MangXau) > 2 Then Table1.Rows(sd - 1).Cells(3).Value = MangXau(3)
                    End While
                Case "VN2000(BL)"
                    tcboHetoado.Text = "VN2000 (BL)"
                    Dim sd As Integer = 0
                    While Not (EOF(1))
                        dong = LineInput(1)
                        If Trim(dong) = "" Then
                            Exit While
                        End If
                        Call TachXau(dong)
                        sd = sd + 1
                        Table1.RowCount = sd + 1
                        Table1.Rows(sd - 1).Cells(0).Value = MangXau(0)
                        Table1.Rows(sd - 1).Cells(1).Value = MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                        Table1.Rows(sd - 1).Cells(2).Value = MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                        If UBound(MangXau) > 6 Then Table1.Rows(sd - 1).Cells(3).Value = MangXau(7)
                    End While
                Case Else
                    ' When the header is not recognized, the rows are read in the XY layout and
                    ' the system is set to VN2000 (XY). The header line itself is still skipped,
                    ' even if it held a point.
                    tcboHetoado.Text = "VN2000 (XY)"
                    Dim sd As Integer = 0
                    While Not (EOF(1))
                        dong = LineInput(1)
                        If Trim(dong) = "" Then
                            Exit While
                        End If
                        Call TachXau(dong)
                        sd = sd + 1
                        Table1.RowCount = sd + 1
                        Table1.Rows(sd - 1).Cells(0).Value = MangXau(0)
                        Table1.Rows(sd - 1).Cells(1).Value = MangXau(1)
                        Table1.Rows(sd - 1).Cells(2).Value = MangXau(2)
                        If UBound(MangXau) > 2 Then Table1.Rows(sd - 1).Cells(3).Value = MangXau(3)
                    End While
                    ' The warning appears only after the rows have been loaded, so the table
                    ' already holds the data read with the default system.
                    MsgBox("Không nhận ra dạng tọa độ, dòng đầu tiên phải định dạng tọa độ.", MsgBoxStyle.Exclamation, "Thông báo")
            End Select
            FileClose(1)
            ' The view is switched to the table, then mnuViewGmaps_Click runs with this handler's
            ' sender and e to show the loaded points.
            tbTable.Checked = True
            mnuViewGmaps_Click(sender, e)
        End If
        Exit Sub
' Rows filled before the failing line stay in Table1, and the handler closes file number 1 before
' showing the format error.
ErrFileOpen:
        FileClose(1)
        MsgBox("Tệp số liệu nhập không đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
End Class
