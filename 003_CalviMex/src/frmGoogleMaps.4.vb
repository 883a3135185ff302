' Converts a point typed into the grid into WGS84 latitude and longitude, then centres the
' GMap.NET map on it. The coordinate-system combo chooses one of four input kinds: WGS84 or
' VN2000, each as grid XY in metres or as B/L in degrees-minutes-seconds. It also reshapes the
' grid and the projection controls to match. The province combo fills the central-meridian text
' that the XY conversions read. A double-click on a row's last column runs the conversion chain,
' which passes values through the class-level MangXau array and the X, Y, Z, B, L variables, so
' each step overwrites the one before. Moving the splitter reruns the form's resize handler.
Partial Public Class frmGoogleMaps
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Only a double-click on the last column of a data row starts a conversion; RowIndex -1 is the
  ''' header and is excluded. k0 and l0 are computed for every system, but only the XY cases pass
  ''' them on.
  ''' </summary>
  Private Sub Table1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Table1.CellDoubleClick
    If e.ColumnIndex = Table1.ColumnCount - 1 AndAlso e.RowIndex >= 0 Then
      ' These are the WGS84 ellipsoid semi-axes. The VN2000 cases pass the same pair both before
      ' and after the datum shift.
      Dim a As Double = 6378137.0
      Dim bb As Double = 6356752.31424783
      Dim l0, k0 As Double
      ' This is the scale factor on the central meridian. "3*" gives 0.9999, and any other zone
      ' text, including an empty box, gives 0.9996.
      If tcboMuichieu.Text = "3*" Then
        k0 = 0.9999
      Else
        k0 = 0.9996
      End If
      ' txtDoPhut must hold degrees and minutes separated by one space, as tcboTinh sets it. For
      ' example, "105 45" gives 105.75° = 1.84568 rad. Text with no space is read as whole
      ' degrees.
      MangXau = Split(txtDoPhut.Text, " ")
      l0 = Val(MangXau(0)) + (If(UBound(MangXau) >= 1, Val(MangXau(1)), 0) / 60)
      ' The meridian is converted to radians, the same unit as the B and L that the conversion
      ' helpers hand back.
      l0 = l0 * Pi / 180
      Select Case tcboHetoado.Text
        Case "WGS84 (XY)"

          ' Cells 1 and 2 hold grid X and Y in metres, as the headers set by tcboHetoado state.
          ' XYtoBL returns B and L in radians as one space-separated string, and the next lines
          ' convert them to degrees for the map.
          X = Val(Table1.Rows(e.RowIndex).Cells(1).Value)
          Y = Val(Table1.Rows(e.RowIndex).Cells(2).Value)
          XYtoBL(a, bb, k0, X, Y, l0)
          MangXau = Split(XYtoBL(a, bb, k0, X, Y, l0), " ")
          B = Val(MangXau(0)) * 180 / Pi
          L = Val(MangXau(1)) * 180 / Pi

        Case "WGS84 (BL)"
          'dong WGS84 (BL)
          If Table1.Rows(e.RowIndex).Cells(1).Value Is Nothing OrElse Table1.Rows(e.RowIndex).Cells(2).Value Is Nothing Then Exit Sub
          ' If either cell is empty, the handler leaves before this point and the map does not
          ' move. After TachXau(dong), elements 0 to 2 of MangXau are read as degrees, minutes and
          ' seconds. For example, "21 30 36" gives 21 + 30/60 + 36/3600 = 21.51°. The result stays
          ' in degrees because WGS84 needs no further step.
          dong = Table1.Rows(e.RowIndex).Cells(1).Value.ToString
          TachXau(dong)
          B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
          dong = Table1.Rows(e.RowIndex).Cells(2).Value.ToString
          TachXau(dong)
          L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600

        Case "VN2000 (XY)"

          ' The grid point is first turned into VN2000 B and L in radians, and BLHtoXYZ takes
          ' these unchanged. The geocentric X, Y, Z then pass through XYZ_VN2000toXYZ_WGS84 and
          ' XYZtoBLH to give WGS84 B and L, which are converted to degrees only at the end.
          X = Val(Table1.Rows(e.RowIndex).Cells(1).Value)
          Y = Val(Table1.Rows(e.RowIndex).Cells(2).Value)
          XYtoBL(a, bb, k0, X, Y, l0)
          MangXau = Split(XYtoBL(a, bb, k0, X, Y, l0), " ")
          B = Val(MangXau(0))
          L = Val(MangXau(1))
          ' A height of 0 places the point on the ellipsoid surface. The third value that XYZtoBLH
          ' returns is never read.
          MangXau = Split(BLHtoXYZ(a, bb, B, L, 0), " ")
          X = Val(MangXau(0))
          Y = Val(MangXau(1))
          Z = Val(MangXau(2))
          MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, False), " ")
          X = Val(MangXau(0))
          Y = Val(MangXau(1))
          Z = Val(MangXau(2))
          MangXau = Split(XYZtoBLH(a, bb, X, Y, Z), " ")
          B = Val(MangXau(0)) * 180 / Pi
          L = Val(MangXau(1)) * 180 / Pi

        Case "VN2000 (BL)"
          'dong VN2000 (BL)
          If Table1.Rows(e.RowIndex).Cells(1).Value Is Nothing OrElse Table1.Rows(e.RowIndex).Cells(2).Value Is Nothing Then Exit Sub
          ' This uses the same DMS parsing as WGS84 (BL), except that B and L become radians here,
          ' because BLHtoXYZ takes radians. The point then follows the same datum-shift chain as
          ' VN2000 (XY).
          dong = Table1.Rows(e.RowIndex).Cells(1).Value.ToString
          TachXau(dong)
          B = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
          B = B * Pi / 180
          dong = Table1.Rows(e.RowIndex).Cells(2).Value.ToString
          TachXau(dong)
          L = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
          L = L * Pi / 180
          MangXau = Split(BLHtoXYZ(a, bb, B, L, 0), " ")
          X = Val(MangXau(0))
          Y = Val(MangXau(1))
          Z = Val(MangXau(2))
          MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, False), " ")
          X = Val(MangXau(0))
          Y = Val(MangXau(1))
          Z = Val(MangXau(2))
          MangXau = Split(XYZtoBLH(a, bb, X, Y, Z), " ")
          B = Val(MangXau(0)) * 180 / Pi
          L = Val(MangXau(1)) * 180 / Pi
      End Select
      ' The point's WGS84 B, L (degrees): the map centres on it and the status bar shows it.
      GMapControl1.Position = New GMap.NET.PointLatLng(B, L)
      stLabel1.Text = TransfCoodinate(B, L)
    End If

  End Sub


  ''' <summary>
  ''' Reconfigures the form for the chosen input system. The XY systems need the zone, province and
  ''' central meridian, so those controls are enabled; the BL systems read latitude and longitude
  ''' directly and disable them. The headers of columns 1 and 2 state the unit the double-click
  ''' handler expects, metres or degrees-minutes-seconds. BL columns are 10 pixels wider to fit DMS
  ''' text. Column 3 gets the same header in every case. Text matching no case leaves the layout as
  ''' it was.
  ''' </summary>
  Private Sub tcboHetoado_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcboHetoado.SelectedIndexChanged
    Select Case tcboHetoado.Text
      Case "WGS84 (XY)"
        lbKTTruc.Enabled = True
        lbMuichieu.Enabled = True
        tcboMuichieu.Enabled = True
        tcboTinh.Enabled = True
        txtDoPhut.Enabled = True
        Table1.Columns(1).Width = 90
        Table1.Columns(2).Width = 90
        Table1.Columns(1).HeaderCell.Value = "X-WGS84 ( m )"
        Table1.Columns(2).HeaderCell.Value = "Y-WGS84 ( m )"
        Table1.Columns(3).HeaderCell.Value = "Mã điểm"
      Case "WGS84 (BL)"
        lbKTTruc.Enabled = False
        lbMuichieu.Enabled = False
        tcboMuichieu.Enabled = False
        tcboTinh.Enabled = False
        txtDoPhut.Enabled = False
        Table1.Columns(1).Width = 100
        Table1.Columns(2).Width = 100
        Table1.Columns(1).HeaderCell.Value = "B-WGS84 ( o ' """ & " )"
        Table1.Columns(2).HeaderCell.Value = "L-WGS84 ( o ' """ & " )"
        Table1.Columns(3).HeaderCell.Value = "Mã điểm"
      Case "VN2000 (XY)"
        lbKTTruc.Enabled = True
        lbMuichieu.Enabled = True
        tcboMuichieu.Enabled = True
        tcboTinh.Enabled = True
        txtDoPhut.Enabled = True
        Table1.Columns(1).Width = 90
        Table1.Columns(2).Width = 90
        Table1.Columns(1).HeaderCell.Value = "X-VN2000 ( m )"
        Table1.Columns(2).HeaderCell.Value = "Y-VN2000 ( m )"
        Table1.Columns(3).HeaderCell.Value = "Mã điểm"
      Case "VN2000 (BL)"
        lbKTTruc.Enabled = False
        lbMuichieu.Enabled = False
        tcboMuichieu.Enabled = False
        tcboTinh.Enabled = False
        txtDoPhut.Enabled = False
        Table1.Columns(1).Width = 100
        Table1.Columns(2).Width = 100
        Table1.Columns(1).HeaderCell.Value = "B-VN2000 ( o ' """ & " )"
        Table1.Columns(2).HeaderCell.Value = "L-VN2000 ( o ' """ & " )"
        Table1.Columns(3).HeaderCell.Value = "Mã điểm"

    End Select

  End Sub


#Region "thaydoctructheomuichieu"

  ''' <summary>
  ''' Maps each province to its central meridian as "degrees minutes" text, which
  ''' Table1_CellDoubleClick splits on the space. For example, "Bến Tre" gives "105 45", which
  ''' becomes 105.75°. Several provinces share a meridian. A name not listed leaves txtDoPhut
  ''' unchanged, so the previous meridian stays in use.
  ''' </summary>
  Private Sub tcboTinh_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcboTinh.SelectedIndexChanged
    Select Case tcboTinh.Text
      Case "An Giang"
        txtDoPhut.Text = "104 45"
      Case "Bắc Giang"
        txtDoPhut.Text = "107 00"
      Case "Bắc Kạn"
        txtDoPhut.Text = "106 30"
      Case "Bạc Liêu"
        txtDoPhut.Text = "105 00"
      Case "Bắc Ninh"
        txtDoPhut.Text = "105 30"
      Case "Bến Tre"
        txtDoPhut.Text = "105 45"
      Case "Bình Định"
        txtDoPhut.Text = "108 15"
      Case "Bình Dương"
        txtDoPhut.Text = "105 45"
      Case "Bình Phước"
        txtDoPhut.Text = "106 15"
      Case "Bình Thuận"
        txtDoPhut.Text = "108 30"
      Case "BR_Vũng Tầu"
        txtDoPhut.Text = "107 45"
      Case "Cà Mau"
        txtDoPhut.Text = "104 30"
      Case "Cần Thơ"
        txtDoPhut.Text = "105 00"
      Case "Cao Bằng"
        txtDoPhut.Text = "105 45"
      Case "Đà Nẵng"
        txtDoPhut.Text = "107 45"
      Case "Đắc Lắc"
        txtDoPhut.Text = "108 30"
      Case "Đồng Nai"
        txtDoPhut.Text = "107 45"
      Case "Đồng Tháp"
        txtDoPhut.Text = "105 00"
      Case "Gia Lai"
        txtDoPhut.Text = "108 30"
      Case "Hà Giang"
        txtDoPhut.Text = "105 30"
      Case "Hà Nam"
        txtDoPhut.Text = "105 00"
      Case "Hà Nội"
        txtDoPhut.Text = "105 00"
      Case "Hà Tĩnh"
        txtDoPhut.Text = "105 30"
      Case "Hải Dương"
        txtDoPhut.Text = "105 30"
      Case "Hải Phòng"
        txtDoPhut.Text = "105 45"
      Case "Hoà Bình"
        txtDoPhut.Text = "106 00"
      Case "Hưng Yên"
        txtDoPhut.Text = "105 30"
      Case "Khánh Hoà"
        txtDoPhut.Text = "108 15"
      Case "Kiên Giang"
        txtDoPhut.Text = "104 30"
      Case "Kon Tum"
        txtDoPhut.Text = "107 30"
      Case "Lai Châu"
        txtDoPhut.Text = "103 00"
      Case "Lâm Đồng"
        txtDoPhut.Text = "107 45"
      Case "Lạng Sơn"
        txtDoPhut.Text = "107 15"
      Case "Lào Cai"
        txtDoPhut.Text = "104 45"
      Case "Long An"
        txtDoPhut.Text = "105 45"
      Case "Nam Định"
        txtDoPhut.Text = "105 30"
      Case "Nghệ An"
        txtDoPhut.Text = "104 45"
      Case "Ninh Bình"
        txtDoPhut.Text = "105 00"
      Case "Ninh Thuận"
        txtDoPhut.Text = "108 15"
      Case "Phú Thọ"
        txtDoPhut.Text = "104 45"
      Case "Phú Yên"
        txtDoPhut.Text = "108 30"
      Case "Quảng Bình"
        txtDoPhut.Text = "106 00"
      Case "Quảng Nam"
        txtDoPhut.Text = "107 45"
      Case "Quảng Ngãi"
        txtDoPhut.Text = "108 00"
      Case "Quảng Ninh"
        txtDoPhut.Text = "107 45"
      Case "Quảng Trị"
        txtDoPhut.Text = "106 15"
      Case "Sóc Trăng"
        txtDoPhut.Text = "105 30"
      Case "Sơn La"
        txtDoPhut.Text = "104 00"
      Case "Tây Ninh"
        txtDoPhut.Text = "105 30"
      Case "Thái Bình"
        txtDoPhut.Text = "105 30"
      Case "Thái Nguyên"
        txtDoPhut.Text = "106 30"
      Case "Thanh Hoá"
        txtDoPhut.Text = "105 00"
      Case "Tiền Giang"
        txtDoPhut.Text = "105 45"
      Case "TP.HCM"
        txtDoPhut.Text = "105 45"
      Case "Trà Vinh"
        txtDoPhut.Text = "105 30"
      Case "TT-Huế"
        txtDoPhut.Text = "107 00"
      Case "Tuyên Quang"
        txtDoPhut.Text = "106 00"
      Case "Vĩnh Long"
        txtDoPhut.Text = "105 30"
      Case "Vĩnh Phúc"
        txtDoPhut.Text = "105 00"
      Case "Yên Bái"
        txtDoPhut.Text = "104 45"
    End Select
  End Sub


#End Region

  ''' <summary>
  ''' Dragging the splitter changes the space left for the map, so the form's resize handler is
  ''' called directly to lay the controls out again. That handler receives the splitter's sender and
  ''' event arguments rather than the form's own.
  ''' </summary>
  Private Sub splitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitContainer1.SplitterMoved
    Call frmGoogleMaps_Resize(sender, e)
  End Sub


End Class
