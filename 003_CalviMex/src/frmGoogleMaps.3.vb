' Connects a GMap.NET map control to a point table on this form: a double-click drops a named
' marker, left-clicks in polyline mode chain red segments, and mouse movement shows the pointer's
' coordinate in a status label. TransfCoodinate turns a WGS84 latitude/longitude into the
' coordinate system picked in a combo box, and its text result is both displayed and split into
' the table's X and Y cells. The handlers share _locations, markerOverlay, _lstPolyline,
' startPoint and the naming counters. Deleting a table row uses the row's name to find its
' location, then removes the marker and segments at that position.
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

Partial Public Class frmGoogleMaps
    Inherits System.Windows.Forms.Form

#Region "Properties"

#End Region

#Region "Methods"
    ''' <summary>
    ''' Takes latitude B and longitude L in decimal degrees and returns a label such as "WGS84(X;Y)
    ''' x; y". The label always has a ")" before the first value and "; " between the two values,
    ''' and callers cut the string at those characters.
    ''' </summary>
    Public Function TransfCoodinate(ByVal B As Double, ByVal L As Double) As String
        Dim a As Double
        Dim bAxis As Double
        Dim numD As Integer
        Dim dphut As Double
        Dim numP As Integer
        Dim numGiay As Double
        Dim m As Double
        Dim s As String = ""

        ' WGS84 ellipsoid semi-major and semi-minor axes in metres, used by every branch.
        a = 6378137
        bAxis = 6356752.31424783
        ' Both inputs are turned into radians here, so every helper below receives radians.
        B = (B * Pi) / 180
        L = (L * Pi) / 180
        ' The branch is chosen by the combo box's exact text; if it matches no case, s stays empty
        ' and an empty string is returned.
        Select Case tcboHetoado.Text
            Case "WGS84 (XY)"
                ' A zone choice of "3*" uses scale factor 0.9999 on the central meridian, and any
                ' other choice uses 0.9996.
                If tcboMuichieu.Text = "3*" Then
                    m = 0.9999
                Else
                    m = 0.9996
                End If
                ' txtDoPhut holds degrees and minutes separated by a space; without the second
                ' part it is read as whole degrees. For example, "105 30" gives 105.5 degrees,
                ' which is then turned into radians.
                MangXau = Split(txtDoPhut.Text, " ")
                dphut = (Val(MangXau(0)) + If(UBound(MangXau) >= 1, Val(MangXau(1)), 0) / 60)
                dphut = (dphut * Pi) / 180
                ' BLtoXY returns "X Y" separated by a space. X, Y and MangXau are declared outside
                ' this method, so every call, including each mouse move, overwrites them.
                MangXau = Split(BLtoXY(a, bAxis, m, B, L, dphut), " ")
                X = Val(MangXau(0))
                Y = Val(MangXau(1))
                s = "WGS84(X;Y) " & Format(X, "0.000") & "; " & Format(Y, "0.000")
            Case "WGS84 (BL)"

                ' Splits decimal degrees into degrees, minutes and seconds by truncation. For
                ' example, 21.5125 gives 21, Fix(30.75) = 30, and (30.75 - 30) * 60 = 45, so the
                ' text is "21 30 45.00000". Fix truncates toward zero, so a negative angle carries
                ' its minus sign into each part.
                dphut = (B * 180) / Pi
                numD = Fix(dphut)
                numP = Fix((dphut - numD) * 60)
                numGiay = ((dphut - numD) * 60 - numP) * 60
                s = "WGS84(B;L) " & numD & " " & Format(numP, "00") & " " & Format(numGiay, "00.00000")

                dphut = (L * 180) / Pi
                numD = Fix(dphut)
                numP = Fix((dphut - numD) * 60)
                numGiay = ((dphut - numD) * 60 - numP) * 60
                s = s & "; " & numD & " " & Format(numP, "00") & " " & Format(numGiay, "00.00000")
            Case "VN2000 (XY)"
                ' The geodetic point, taken at height 0, goes to geocentric XYZ, is shifted from
                ' WGS84 to VN2000 XYZ, and is then brought back to B, L, H on the same axes before
                ' it is projected.
                MangXau = Split(BLHtoXYZ(a, bAxis, B, L, 0), " ")
                X = Val(MangXau(0))
                Y = Val(MangXau(1))
                Z = Val(MangXau(2))
                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, False), " ")
                X = Val(MangXau(0))
                Y = Val(MangXau(1))
                Z = Val(MangXau(2))
                MangXau = Split(XYZtoBLH(a, bAxis, X, Y, Z), " ")
                B = Val(MangXau(0))
                L = Val(MangXau(1))
                H = Val(MangXau(2))
                ' Same projection step as the WGS84 (XY) case, but applied to the shifted B and L.
                If tcboMuichieu.Text = "3*" Then
                    m = 0.9999
                Else
                    m = 0.9996
                End If
                MangXau = Split(txtDoPhut.Text, " ")
                dphut = (Val(MangXau(0)) + If(UBound(MangXau) >= 1, Val(MangXau(1)), 0) / 60)
                dphut = (dphut * Pi) / 180
                MangXau = Split(BLtoXY(a, bAxis, m, B, L, dphut), " ")
                X = Val(MangXau(0))
                Y = Val(MangXau(1))
                s = "VN2000(X;Y) " & Format(X, "0.000") & "; " & Format(Y, "0.000")
            Case "VN2000 (BL)"
                ' Same datum shift as the VN2000 (XY) case; the height is not used here.
                MangXau = Split(BLHtoXYZ(a, bAxis, B, L, 0), " ")
                X = Val(MangXau(0))
                Y = Val(MangXau(1))
                Z = Val(MangXau(2))
                MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, False), " ")
                X = Val(MangXau(0))
                Y = Val(MangXau(1))
                Z = Val(MangXau(2))
                MangXau = Split(XYZtoBLH(a, bAxis, X, Y, Z), " ")
                B = Val(MangXau(0))
                L = Val(MangXau(1))

                ' Same degree-minute-second split as the WGS84 (BL) case, applied to the shifted
                ' angles.
                dphut = (B * 180) / Pi
                numD = Fix(dphut)
                numP = Fix((dphut - numD) * 60)
                numGiay = ((dphut - numD) * 60 - numP) * 60
                s = "VN2000(B;L) " & numD & " " & Format(numP, "00") & " " & Format(numGiay, "00.00000")

                dphut = (L * 180) / Pi
                numD = Fix(dphut)
                numP = Fix((dphut - numD) * 60)
                numGiay = ((dphut - numD) * 60 - numP) * 60
                s = s & "; " & numD & " " & Format(numP, "00") & " " & Format(numGiay, "00.00000")
        End Select
        Return s
    End Function

#Region "functions"
    ''' <summary>
    ''' Matches markers to the removed location by exact equality of latitude and longitude.
    ''' </summary>
    Private Sub ItemRemovedHandler(sender As MyBindingList, argument As GeoLocation)
        'Lookup  in the GMapControl and remove all markers with lat/lng equal to the geo location removed from the grid.
        Dim markersRemove As New GMapOverlay
        ' Matches are collected first and removed in a second loop, because the Markers collection
        ' cannot change during its own For Each.
        For Each marker As GMapMarker In GMapControl1.Overlays(0).Markers
            If marker.Position.Lat.Equals(argument.Lat) And marker.Position.Lng.Equals(argument.Lng) Then
                markersRemove.Markers.Add(marker)
            End If
        Next
        For Each marker As GMapMarker In markersRemove.Markers
            GMapControl1.Overlays(0).Markers.Remove(marker)
        Next
    End Sub

    Private Sub GMapControl1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GMapControl1.MouseDoubleClick
        Dim xe As String, ye As String, s As String
        Dim iX As Integer, iY As Integer
        Dim lat As Double = Me.GMapControl1.FromLocalToLatLng(e.X, e.Y).Lat
        Dim lng As Double = Me.GMapControl1.FromLocalToLatLng(e.X, e.Y).Lng
        ' The counter goes up before use, so names run P1, P2 and so on. The location and table
        ' row are added even when CreateMarker finds a marker already at that spot.
        _npoint += 1
        CreateMarker("P" & _npoint, lat, lng)
        _locations.Add(New GeoLocation("P" & _npoint, lat, lng))

        s = TransfCoodinate(lat, lng)
        ' Parsing relies on the label layout. For "WGS84(X;Y) 12.000; 34.000", iX points at ")"
        ' and the ";" search starts there, which skips the ";" inside the prefix. That gives xe =
        ' " 12.000" and ye = " 34.000", each with a leading space.
        iX = InStr(1, s, ")", CompareMethod.Text)
        iY = InStr(iX, s, ";", CompareMethod.Text)
        xe = Mid(s, (iX + 1), (iY - iX - 1))
        ye = Mid(s, (iY + 1), Len(s) - iY)
        ' Fills the first row whose name cell is empty, and adds one row first so a blank row
        ' remains below it. If no row has an empty name cell, nothing is written to the table.
        For i As Integer = 0 To Table1.RowCount - 1
            If Table1.Rows(i).Cells(0).Value = Nothing Then
                Table1.RowCount = Table1.RowCount + 1
                Table1.Rows(i).Cells(0).Value = "P" & _npoint
                Table1.Rows(i).Cells(1).Value = xe
                Table1.Rows(i).Cells(2).Value = ye
                Table1.CurrentCell = Table1(1, i)
                Exit For
            End If
        Next
    End Sub

    Private Sub GMapControl1_MouseMove1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GMapControl1.MouseMove
        ' Converts the pointer's map position on every mouse move, so the label follows the
        ' selected coordinate system.
        stLabel1.Text = TransfCoodinate(Me.GMapControl1.FromLocalToLatLng(e.X, e.Y).Lat, Me.GMapControl1.FromLocalToLatLng(e.X, e.Y).Lng)
    End Sub

    ''' <summary>
    ''' Adds a green marker whose tooltip always shows the point name, unless a marker already sits
    ''' at exactly the same latitude and longitude.
    ''' </summary>
    Private Sub CreateMarker(name As String, lat As Double, lng As Double)
        If CheckExistedLatLng(lat, lng) = True Then Exit Sub
        Dim m As GMap.NET.WindowsForms.Markers.GMarkerGoogle
        Dim solphut As GMap.NET.PointLatLng
        solphut = New GMap.NET.PointLatLng(lat, lng)
        m = New GMap.NET.WindowsForms.Markers.GMarkerGoogle(solphut, GMarkerGoogleType.green)

        With m
            .ToolTip = New GMapToolTip(m)
            .ToolTipMode = MarkerTooltipMode.Always
            .ToolTipText = String.Format("{0}", name)
        End With
        Me.markerOverlay.Markers.Add(m)
    End Sub

    Private Function CheckExistedLatLng(_lat As Double, _lng As Double) As Boolean
        Dim m As GMap.NET.WindowsForms.Markers.GMarkerGoogle
        ' DirectCast expects every marker in markerOverlay to be a GMarkerGoogle. A different
        ' marker type would throw InvalidCastException here.
        For Each item In markerOverlay.Markers
            m = DirectCast(item, GMap.NET.WindowsForms.Markers.GMarkerGoogle)

            If m.Position.Lat.Equals(_lat) And m.Position.Lng.Equals(_lng) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Clicks matter only in polyline mode: a left click adds a vertex and a right click ends the
    ''' line.
    ''' </summary>
    Private Sub GMapControl1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GMapControl1.MouseClick
        If isPolyline = True And e.Button = Windows.Forms.MouseButtons.Left Then
            CreatePolygon(e)
        End If
        If isPolyline = True And e.Button = Windows.Forms.MouseButtons.Right Then
            StopPolygon()
        End If
    End Sub
#Region "Polygon"

    ''' <summary>
    ''' Each click adds a named point "PL{sequence}_{segment}" and a table row. From the second
    ''' click on, it also draws a segment from startPoint to the new point and then moves startPoint
    ''' forward, so the segments form a chain.
    ''' </summary>
    Private Sub CreatePolygon(mousePos As MouseEventArgs)
        Dim xe As String, ye As String, s As String
        Dim iX As Integer, iY As Integer
        Dim i As Integer
        ' Double.Equals treats NaN as equal to NaN, unlike "=", so a NaN startPoint marks that no
        ' line has been started.
        If startPoint.Lat.Equals(Double.NaN) And startPoint.Lng.Equals(Double.NaN) Then
            Dim geoFirst As GeoLocation = New GeoLocation(String.Format("PL{0}_{1}", _sequence, _segment), GMapControl1.FromLocalToLatLng(mousePos.X, mousePos.Y).Lat, GMapControl1.FromLocalToLatLng(mousePos.X, mousePos.Y).Lng)
            startPoint.Lat = geoFirst.Lat
            startPoint.Lng = geoFirst.Lng
            _locations.Add(geoFirst)
            CreateMarker(geoFirst.Name, geoFirst.Lat, geoFirst.Lng)

            s = TransfCoodinate(geoFirst.Lat, geoFirst.Lng)
            iX = InStr(1, s, ")", CompareMethod.Text)
            iY = InStr(iX, s, ";", CompareMethod.Text)
            xe = Mid(s, (iX + 1), (iY - iX - 1))
            ye = Mid(s, (iY + 1), Len(s) - iY)
            For i = 0 To Table1.RowCount - 1
                If Table1.Rows(i).Cells(0).Value = Nothing Then
                    Table1.RowCount = Table1.RowCount + 1
                    Table1.Rows(i).Cells(0).Value = geoFirst.Name
                    Table1.Rows(i).Cells(1).Value = xe
                    Table1.Rows(i).Cells(2).Value = ye
                    ' The "+" after the line name marks the row holding the line's first point.
                    Table1.Rows(i).Cells(3).Value = String.Format("PL{0}", _sequence) & "+"
                    Table1.CurrentCell = Table1(1, i)
                    Exit For
                End If
            Next
            ' A new Polyline object is created only on the first click, and the later segments of
            ' this line are added to it.
            _polyline = New Polyline(String.Format("PL{0}", _sequence))
            _lstPolyline.Add(_polyline)
            _segment += 1
        Else
            Dim geo As GeoLocation = New GeoLocation(String.Format("PL{0}_{1}", _sequence, _segment), GMapControl1.FromLocalToLatLng(mousePos.X, mousePos.Y).Lat, GMapControl1.FromLocalToLatLng(mousePos.X, mousePos.Y).Lng)
            _locations.Add(geo)
            CreateMarker(geo.Name, geo.Lat, geo.Lng)

            s = TransfCoodinate(geo.Lat, geo.Lng)
            iX = InStr(1, s, ")", CompareMethod.Text)
            iY = InStr(iX, s, ";", CompareMethod.Text)
            xe = Mid(s, (iX + 1), (iY - iX - 1))
            ye = Mid(s, (iY + 1), Len(s) - iY)
            For i = 0 To Table1.RowCount - 1
                If Table1.Rows(i).Cells(0).Value = Nothing Then
                    Table1.RowCount = Table1.RowCount + 1
                    Table1.Rows(i).Cells(0).Value = geo.Name
                    Table1.Rows(i).Cells(1).Value = xe
                    Table1.Rows(i).Cells(2).Value = ye
                    Table1.Rows(i).Cells(3).Value = String.Format("PL{0}", _sequence)
                    ' madiem and ima keep the line name and row index of the most recently added
                    ' vertex.
                    madiem = String.Format("PL{0}", _sequence)
                    ima = i
                    Table1.CurrentCell = Table1(1, i)
                    Exit For
                End If
            Next

            ' Each segment is a two-point GMapPolygon with a translucent red fill and a 1-pixel
            ' red outline. For example, clicks PL1_0 and PL1_1 produce one segment between those
            ' points.
            Dim polygonPoints As List(Of GMap.NET.PointLatLng) = New List(Of GMap.NET.PointLatLng)()
            polygonPoints.Add(startPoint)
            polygonPoints.Add(New GMap.NET.PointLatLng(geo.Lat, geo.Lng))

            Dim polygon As GMapPolygon = New GMapPolygon(polygonPoints, String.Format("PL_{0}", _sequence))
            polygon.Fill = New SolidBrush(Color.FromArgb(50, Color.Red))
            polygon.Stroke = New Pen(Color.Red, 1)
            _polyline.Polygons.Add(polygon)
            GMapControl1.Overlays(0).Polygons.Add(polygon)
            startPoint.Lat = geo.Lat
            startPoint.Lng = geo.Lng
            _segment += 1
        End If

    End Sub

#End Region

    Private Sub GMapControl1_OnMarkerEnter(item As GMap.NET.WindowsForms.GMapMarker) Handles GMapControl1.OnMarkerEnter
        ' Stores the marker's name tooltip in _tmpText and shows its latitude and longitude
        ' instead; OnMarkerLeave puts the name back.
        Dim current As GeoLocation = _locations.FindLocationByLatLng(item.Position)
        _tmpText = item.ToolTipText
        item.ToolTipText = String.Format("Lat={0}" & vbCrLf & "Lng={1}", item.Position.Lat, item.Position.Lng)
    End Sub

    Private Sub GMapControl1_OnMarkerLeave(item As GMap.NET.WindowsForms.GMapMarker) Handles GMapControl1.OnMarkerLeave
        ' Restores the text saved on enter, which assumes enter and leave come in pairs.
        item.ToolTipText = _tmpText
        _tmpText = ""
    End Sub

    Private Sub Table1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Table1.CellContentClick
        Dim senderGrid As Object = DirectCast(sender, DataGridView)
        ' Raises DataGridView1ButtonClick only for button-column cells in data rows; a header
        ' click has RowIndex -1.
        If TypeOf senderGrid.Columns(e.ColumnIndex) Is System.Windows.Forms.DataGridViewButtonColumn AndAlso e.RowIndex >= 0 Then
            RaiseEvent DataGridView1ButtonClick(senderGrid, e)
        End If
    End Sub

    Private Sub Table1_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles Table1.RowPostPaint

    End Sub
    Private Sub Table1_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles Table1.UserDeletingRow
        ' The table is not bound to _locations, so the row's location is found by its name.
        Dim geoRow As GeoLocation = _locations.FirstOrDefault(Function(g) g.Name = e.Row.Cells(0).Value)
        ' Rows whose name matches no location, such as the trailing blank row, are deleted from
        ' the grid with nothing else removed.
        If geoRow Is Nothing Then Exit Sub
        _locations.Remove(geoRow)
        'also remove from the GMapControl.
        Dim removeMarker As GMapMarker = Nothing
        ' Only the first marker at exactly that position is removed.
        For Each marker As GMapMarker In GMapControl1.Overlays(0).Markers
            If marker.Position.Lat.Equals(geoRow.Lat) And marker.Position.Lng.Equals(geoRow.Lng) Then
                removeMarker = marker
                Exit For
            End If
        Next
        If removeMarker IsNot Nothing Then
            GMapControl1.Overlays(0).Markers.Remove(removeMarker)
        End If

        'find if any polyline matches the point, 
        Dim lstRemove As List(Of GMapPolygon) = New List(Of GMapPolygon)()

        For Each p As Polyline In _lstPolyline
            For Each poly As GMapPolygon In p.Polygons
                ' A segment is selected when either its From or To end has the row's latitude;
                ' longitude is not compared.
                If poly.From.Value.Lat.Equals(geoRow.Lat) Or poly.To.Value.Lat.Equals(geoRow.Lat) Then
                    lstRemove.Add(poly)
                End If
            Next
        Next

        ' Segments are removed from the map overlay only; the Polyline objects in _lstPolyline
        ' keep them in their Polygons lists.
        For Each poly As GMapPolygon In lstRemove
            GMapControl1.Overlays(0).Polygons.Remove(poly)
        Next
    End Sub
#End Region

#End Region

End Class
