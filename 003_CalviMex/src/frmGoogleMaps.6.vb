Partial Public Class frmGoogleMaps
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends the chain in progress: the next left click starts chain PL{_sequence + 1} from a new first point.
    ''' </summary>
    Private Sub StopPolygon()
        startPoint = New GMap.NET.PointLatLng(Double.NaN, Double.NaN)
        _sequence += 1
        _segment = 0
    End Sub

    ''' <summary>
    ''' Fills diem and nd from the table's rows down to the first without a name: the name, WGS84 B, L
    ''' in degrees (where Table1_CellDoubleClick puts them) and plane X, Y (a BL table's B, L projected
    ''' on the form's central meridian in the table's own datum).
    ''' </summary>
    Private Sub DocDiem()
        Dim rad = Function(s As String) As Double
                      TachXau(s)
                      Return (Val(MangXau(0)) + If(UBound(MangXau) > 0, Val(MangXau(1)), 0) / 60 + If(UBound(MangXau) > 1, Val(MangXau(2)), 0) / 3600) * Pi / 180
                  End Function
        nd = 0
        ReDim diem(Table1.RowCount)
        Do While nd < Table1.RowCount AndAlso Table1.Rows(nd).Cells(0).Value <> Nothing
            Table1_CellDoubleClick(Table1, New DataGridViewCellEventArgs(Table1.ColumnCount - 1, nd))
            diem(nd).Ten = Table1.Rows(nd).Cells(0).Value
            diem(nd).B = GMapControl1.Position.Lat
            diem(nd).L = GMapControl1.Position.Lng
            diem(nd).X = Val(Table1.Rows(nd).Cells(1).Value)
            diem(nd).Y = Val(Table1.Rows(nd).Cells(2).Value)
            If InStr(tcboHetoado.Text, "BL") > 0 Then
                MangXau = Split(BLtoXY(6378137.0, 6356752.31424783, IIf(tcboMuichieu.Text = "3*", 0.9999, 0.9996), rad(Table1.Rows(nd).Cells(1).Value), rad(Table1.Rows(nd).Cells(2).Value), rad(txtDoPhut.Text)), " ")
                diem(nd).X = Val(MangXau(0))
                diem(nd).Y = Val(MangXau(1))
            End If
            nd += 1
        Loop
    End Sub

    ''' <summary>
    ''' Shows the table's points as markers, each kept as a location.
    ''' </summary>
    Private Sub mnuViewGmaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewGmaps.Click
        DocDiem()
        For i As Integer = 0 To nd - 1
            CreateMarker(diem(i).Ten, diem(i).B, diem(i).L)
            If _locations.FindLocationByLatLng(New GMap.NET.PointLatLng(diem(i).B, diem(i).L)) Is Nothing Then _locations.Add(New GeoLocation(diem(i).Ten, diem(i).B, diem(i).L))
        Next
    End Sub

    ''' <summary>
    ''' Writes the table's points to CalviMex\KML.kml for Google Earth.
    ''' </summary>
    Private Sub mnuGEarth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGEarth.Click
        DocDiem()
        ExportKML()
    End Sub

    ''' <summary>
    ''' Plots the table's points with their names on layer "diem" of the drawing.
    ''' </summary>
    Private Sub mnuViewCAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewCAD.Click
        DocDiem()
        frmDrawing.Show()
        frmDrawing.Draw.AddLayer("diem", 2, 1, 1)
        Dim idLayer As Integer = GetIdLayer("diem")
        For i As Integer = 0 To nd - 1
            ' Survey X is the drawing's vertical axis and survey Y its horizontal one.
            frmDrawing.Draw.EntityPutLayerID(frmDrawing.Draw.AddPoint(diem(i).Y, diem(i).X, 0), idLayer)
            frmDrawing.Draw.EntityPutLayerID(frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y, diem(i).X, 0, 0, 1, 1, 0, 1), idLayer)
        Next
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
    End Sub

    ''' <summary>
    ''' Saves the table in the layout mnuOpen_Click reads: the coordinate system, then "name c1 c2 [code]" per point.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        DlgCommonDialogSave.Filter = "Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
        If DlgCommonDialogSave.ShowDialog() <> DialogResult.OK Then Exit Sub
        If DlgCommonDialogSave.FileName = "" Then Exit Sub
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        PrintLine(1, tcboHetoado.Text)
        For Each r As DataGridViewRow In Table1.Rows
            If r.Cells(0).Value <> Nothing Then PrintLine(1, Trim(r.Cells(0).Value & " " & Trim(r.Cells(1).Value) & " " & Trim(r.Cells(2).Value) & " " & r.Cells(3).Value))
        Next
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Starts or stops drawing: while on, left clicks on the map add the chain's points and a right click ends the chain.
    ''' </summary>
    Private Sub tbDraw_Polygone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDraw_Polygone.Click
        isPolyline = Not isPolyline
        tbDraw_Polygone.Checked = isPolyline
        StopPolygon()
    End Sub

    ''' <summary>
    ''' Shows or hides the table beside the map.
    ''' </summary>
    Private Sub tbTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTable.Click
        tbTable.Checked = Not tbTable.Checked
        frmGoogleMaps_Resize(sender, e)
    End Sub
End Class
