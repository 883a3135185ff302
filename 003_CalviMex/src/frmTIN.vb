''' <summary>
''' Reads survey points from one layer of the frmDrawing.Draw drawing into the shared dinh array,
''' removes near-duplicates, builds a triangle mesh over them and draws its edges as lines on a new
''' layer. CmdDocXYH_Click must run first. It fills dinh and tPoints, then calls Loaidiemgan and
''' FindMaxMin. The btMakeTriangle handler can then clip the points to the EntPolyline outline, call
''' Triangulate1 to fill Tgiac, and turn the triangles into the canh edge list. dinh stores X and Y
''' swapped relative to the drawing, and the drawing step swaps them back. The form-level counters
''' are shared by several methods, so a method looping on one of them must not call another that
''' uses it inside that loop.
''' </summary>
Public Class frmTIN
    ''' <summary>
    ''' Loop counters kept at form level. Loaidiemgan, FindMaxMin, Xoa_dinh, CmdDocXYH_Click and the
    ''' btMakeTriangle handler all write to them, while Triangulate1 declares its own j and k.
    ''' </summary>
    Dim i, ii, j, jj, k As Integer
    ''' <summary>
    ''' Bounding box of the loaded points, set by FindMaxMin. X here holds the drawing's Y and Y
    ''' holds its X, because dinh stores coordinates swapped.
    ''' </summary>
    Dim Xmax, Ymax, Zmax As Double
    Dim Xmin, Ymin, Zmin As Double
    Dim Tendinh() As String
    ''' <summary>
    ''' Number of live entries in canh after the btMakeTriangle handler has merged shared edges.
    ''' </summary>
    Dim ncanh As Integer
    ''' <summary>
    ''' Walks GetFirstLayer/GetNextLayer until the handle is 0, listing every layer name in cboLop.
    ''' It then preselects the first layer and the input type that reads Z from a 2D text string.
    ''' </summary>
    Private Sub frmTIN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''Hien thi len combo layer
        Dim tt As Integer = frmDrawing.Draw.GetFirstLayer
        Me.cboLop.Items.Clear()
        Do While tt <> 0
            Me.cboLop.Items.Add(frmDrawing.Draw.LayerGetName(tt))
            tt = frmDrawing.Draw.GetNextLayer(tt)
        Loop
        ''----------
        cboLop.Text = frmDrawing.Draw.LayerGetName(frmDrawing.Draw.GetFirstLayer)
        cboKieuDT.Text = "Chữ 2D đọc Z từ chữ"
    End Sub

    Private Sub frmTIN_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the form above the drawing while it is open, but drops TopMost when minimised so
        ' the drawing can be used. CmdDgBao_Click and btChonLop_Click rely on this when they
        ' minimise the form.
        If Me.WindowState = FormWindowState.Minimized Then Me.TopMost = False Else Me.TopMost = True
    End Sub
    ''' <summary>
    ''' Scans dinh(1) to dinh(tPoints), seeding from element 1, so at least one point must be
    ''' loaded. Index 0 is never read, since dinh is used from index 1.
    ''' </summary>
    Private Sub FindMaxMin()
        Xmin = dinh(1).X : Ymin = dinh(1).Y : Zmin = dinh(1).Z : Xmax = Xmin : Ymax = Ymin : Zmax = Zmin
        For i = 2 To tPoints
            If dinh(i).X < Xmin Then Xmin = dinh(i).X
            If dinh(i).X > Xmax Then Xmax = dinh(i).X
            If dinh(i).Y < Ymin Then Ymin = dinh(i).Y
            If dinh(i).Y > Ymax Then Ymax = dinh(i).Y
            If dinh(i).Z < Zmin Then Zmin = dinh(i).Z
            If dinh(i).Z > Zmax Then Zmax = dinh(i).Z
        Next
    End Sub

    ''' <summary>
    ''' Removes the entry at vitrixoa by shifting every later entry down one place, which keeps the
    ''' order. It then shrinks dinh by one and returns the new upper bound. Example: with UBound 5
    ''' and vitrixoa 2, entries 3..5 move to 2..4 and 4 is returned. tPoints is not changed here.
    ''' </summary>
    Private Function Xoa_dinh(ByVal vitrixoa As Integer) As Integer
        For jj = vitrixoa To UBound(dinh) - 1
            dinh(jj) = dinh(jj + 1)
        Next
        ReDim Preserve dinh(UBound(dinh) - 1)
        Return UBound(dinh)
    End Function
    ''' <summary>
    ''' Removes near-coincident points in place. Point j is dropped when its X, Y and Z all lie
    ''' within txtRmin of point i, or when X and Y are within 0.0001 whatever Z is. A dropped point
    ''' is overwritten by the last point, tPoints is decremented and j steps back, so the moved
    ''' point is tested too. The order of dinh is not kept. Example with txtRmin 0.5: (1,1,5) and
    ''' (1.2,1.3,5.1) merge, and so do (1,1,5) and (1.00005,1,9) through the 0.0001 test.
    ''' </summary>
    Private Sub Loaidiemgan()
        Dim Smin As Double = Val(Me.txtRmin.Text)
        For i = 1 To tPoints - 1
            For j = i + 1 To tPoints
                ' The For limit is fixed when the loop starts, so once tPoints has shrunk this
                ' exit stops j from running past the live points.
                If j > tPoints Then Exit For
                If Math.Abs(dinh(i).X - dinh(j).X) < Smin Then
                    If Math.Abs(dinh(i).Y - dinh(j).Y) < Smin Then
                        If Math.Abs(dinh(i).Z - dinh(j).Z) < Smin Then
                            dinh(j).X = dinh(tPoints).X
                            dinh(j).Y = dinh(tPoints).Y
                            dinh(j).Z = dinh(tPoints).Z
                            tPoints = tPoints - 1
                            ' Shrinks the array by one slot to match the decrement of tPoints.
                            ReDim Preserve dinh(UBound(dinh) - 1)
                            j = j - 1
                        Else
                            If (Math.Abs(dinh(i).X - dinh(j).X) < 0.0001) And (Math.Abs(dinh(i).Y - dinh(j).Y) < 0.0001) Then
                                dinh(j).X = dinh(tPoints).X
                                dinh(j).Y = dinh(tPoints).Y
                                dinh(j).Z = dinh(tPoints).Z
                                tPoints = tPoints - 1
                                ReDim Preserve dinh(UBound(dinh) - 1)
                                j = j - 1
                            End If
                        End If
                    End If
                End If
            Next
        Next


    End Sub
    ''' <summary>
    ''' Walks every entity on each layer named in cboLop and takes a coordinate triple from those
    ''' whose type code matches the choice in cboKieuDT. X receives the drawing's Y and Y its X.
    ''' Afterwards near-duplicates are removed, and with more than two points the bounding box is
    ''' refreshed.
    ''' </summary>
    Private Sub CmdDocXYH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocXYH.Click
        ' Any runtime error, including one from the drawing API, is skipped and the next statement
        ' runs, so a partly read layer leaves the points stored so far.
        On Error Resume Next
        Dim ita, Layer As Integer
        Dim tendtuong As String = Trim(cboLop.Text)
        ' Minimum spacing between consecutive polyline vertices; a vertex closer than this in both
        ' X and Y to the previous stored point is dropped.
        Dim khoangcach As Double = Val(txtSmin.Text)
        ProgressBar1.Visible = True
        If Not Me.ChkCongthem.Checked Then
            tPoints = 0
            ' Index 0 stays as an unused slot so points start at dinh(1).
            ReDim dinh(0)
        End If
        Layer = frmDrawing.Draw.GetFirstLayer  ''Lay Layer dau tien
        Do While Layer <> 0          ''Duyet het Layer
            ' Every layer with this name is read, not just the first.
            If frmDrawing.Draw.LayerGetName(Layer) = tendtuong Then
                ProgressBar1.Minimum = 0
                ' The bar value is tPoints, so its range starts from the points already held and
                ' adds the layer's entity count.
                ProgressBar1.Maximum = frmDrawing.Draw.LayerCountEntities(Layer) + tPoints
                Select Case cboKieuDT.Text
                    Case "Chữ 3D (Text 3D)"
                        ita = frmDrawing.Draw.LayerGetFirstEntity(Layer)
                        Do While ita <> 0
                            If frmDrawing.Draw.EntityGetType(ita) = 5 Then  ''Danh cho chu du Z
                                tPoints += 1
                                ' Grows the buffer 1000 slots at a time so the ReDim Preserve copy
                                ' happens once per thousand points, not once per point.
                                If UBound(dinh) < tPoints Then ReDim Preserve dinh(UBound(dinh) + 1000)
                                ProgressBar1.Value = tPoints
                                ' Every 200 points the label is refreshed, and DoEvents lets the
                                ' form repaint during long reads.
                                If tPoints Mod 200 = 0 Then
                                    lbThongbao.Text = "Số điểm đang đọc: " & tPoints.ToString
                                    Application.DoEvents()
                                End If
                                ' X and Y are stored swapped.
                                dinh(tPoints).X = frmDrawing.Draw.TextGetY(ita)
                                dinh(tPoints).Y = frmDrawing.Draw.TextGetX(ita)
                                dinh(tPoints).Z = frmDrawing.Draw.TextGetZ(ita)
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            Else
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            End If
                        Loop
                        ' Trims the spare growth slots so UBound(dinh) equals tPoints again.
                        ReDim Preserve dinh(tPoints)
                    Case "Chữ 2D đọc Z từ chữ"
                        ita = frmDrawing.Draw.LayerGetFirstEntity(Layer)
                        Do While ita <> 0
                            If frmDrawing.Draw.EntityGetType(ita) = 5 Then  ''Danh cho chu du suon ''Lay luon gia tri do suon va lay gia tri Z
                                tPoints += 1
                                If UBound(dinh) < tPoints Then ReDim Preserve dinh(UBound(dinh) + 1000)
                                ProgressBar1.Value = tPoints

                                If tPoints Mod 200 = 0 Then
                                    lbThongbao.Text = "Số điểm đang đọc: " & tPoints.ToString
                                    Application.DoEvents()
                                End If
                                dinh(tPoints).X = frmDrawing.Draw.TextGetY(ita)
                                dinh(tPoints).Y = frmDrawing.Draw.TextGetX(ita)
                                ' Z is parsed from the text string with Val, which reads leading
                                ' numeric characters and gives 0 when there are none. For example,
                                ' "12.5m" gives 12.5.
                                dinh(tPoints).Z = Val(frmDrawing.Draw.TextGetText(ita))
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            Else
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            End If
                        Loop
                        ReDim Preserve dinh(tPoints)
                    Case "Điểm 3D (Point 3D)"
                        ita = frmDrawing.Draw.LayerGetFirstEntity(Layer)
                        Do While ita <> 0
                            If frmDrawing.Draw.EntityGetType(ita) = 1 Then
                                tPoints += 1
                                If UBound(dinh) < tPoints Then ReDim Preserve dinh(UBound(dinh) + 1000)
                                ProgressBar1.Value = tPoints

                                If tPoints Mod 200 = 0 Then
                                    lbThongbao.Text = "Số điểm đang đọc: " & tPoints.ToString
                                    Application.DoEvents()
                                End If
                                dinh(tPoints).X = frmDrawing.Draw.PointGetY(ita)
                                dinh(tPoints).Y = frmDrawing.Draw.PointGetX(ita)
                                dinh(tPoints).Z = frmDrawing.Draw.PointGetZ(ita)
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)

                            Else
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            End If

                        Loop
                        ReDim Preserve dinh(tPoints)
                        ''=======================
                    Case "Khối 3D (Block 3D)"
                        ita = frmDrawing.Draw.LayerGetFirstEntity(Layer)
                        Do While ita <> 0
                            If frmDrawing.Draw.EntityGetType(ita) = 6 Then
                                tPoints += 1
                                If UBound(dinh) < tPoints Then ReDim Preserve dinh(UBound(dinh) + 1000)
                                ProgressBar1.Value = tPoints

                                If tPoints Mod 200 = 0 Then
                                    lbThongbao.Text = "Số điểm đang đọc: " & tPoints.ToString
                                    Application.DoEvents()
                                End If
                                dinh(tPoints).X = frmDrawing.Draw.BlockGetBaseY(ita)
                                dinh(tPoints).Y = frmDrawing.Draw.BlockGetBaseX(ita)
                                dinh(tPoints).Z = frmDrawing.Draw.BlockGetBaseZ(ita)
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)

                            Else
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            End If

                        Loop
                        ReDim Preserve dinh(tPoints)
                        ''=======================
                    Case "Đường thẳng 3D"
                        ita = frmDrawing.Draw.LayerGetFirstEntity(Layer)
                        Do While ita <> 0
                            ''======================================
                            If frmDrawing.Draw.EntityGetType(ita) = dpType.plPolyLine Then

                                ' In this case the bar counts polylines, not points.
                                ProgressBar1.Value = ProgressBar1.Value + 1

                                Dim sodinh3d As Integer = frmDrawing.Draw.PlineGetNumVers(ita)
                                ' Each vertex is added in turn, from index 0, and may then be
                                ' dropped by the spacing test below.
                                For i = 0 To sodinh3d - 1   '' tinh luon toa do dinh dau tren duong
                                    tPoints += 1
                                    If UBound(dinh) < tPoints Then ReDim Preserve dinh(UBound(dinh) + 1000)
                                    If tPoints Mod 200 = 0 Then
                                        lbThongbao.Text = "Số điểm đang đọc: " & tPoints.ToString
                                        Application.DoEvents()
                                    End If
                                    dinh(tPoints).X = frmDrawing.Draw.PlineGetY(ita, i)
                                    dinh(tPoints).Y = frmDrawing.Draw.PlineGetX(ita, i)
                                    dinh(tPoints).Z = frmDrawing.Draw.PlineGetZ(ita, i)

                                    ' The comparison is with dinh(tPoints - 1), the previously
                                    ' stored point, which can be the last vertex of the preceding
                                    ' polyline. Example with khoangcach 0.1: a vertex at (5,5)
                                    ' following one at (5.05,4.98) is discarded.
                                    If Math.Abs(dinh(tPoints).X - dinh(tPoints - 1).X) < khoangcach Then
                                        If Math.Abs(dinh(tPoints).Y - dinh(tPoints - 1).Y) < khoangcach Then
                                            ''trung diem roi, ko add vao mang vertex nua
                                            tPoints = tPoints - 1
                                            ' The growth step left UBound at least tPoints before
                                            ' the decrement, so shrinking by one still leaves
                                            ' room. This case ends without trimming the spare
                                            ' slots.
                                            ReDim Preserve dinh(UBound(dinh) - 1)
                                        End If
                                    End If

                                Next
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            Else
                                ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                            End If
                        Loop


                End Select
            End If
            Layer = frmDrawing.Draw.GetNextLayer(Layer)
        Loop
        ' Runs after all layers are read, so duplicates between appended and newly read points are
        ' removed as well.
        Loaidiemgan()
        ' Fewer than three points cannot form a triangle, so the bounding box is skipped and the
        ' user is warned to check the layer choice.
        If tPoints > 2 Then
            FindMaxMin()
            ProgressBar1.Visible = False
            lbThongbao.Text = "Tổng số điểm = " & tPoints
        Else
            MsgBox("Chưa có dữ liệu. Kiểm tra lại tên lớp đã chọn.", vbExclamation, "Cảnh báo")
        End If

    End Sub
    ''Subroutine:  Circum
    ''Purpose:     Kiem tra xem tam giac qua 3 dinh (x1,y1), (x2,y2) va (x3,y3) 
    ''             co duong tron ben ngoai hay khong. Neu co thi tra ve duong
    ''             tron ngoai tiep tam giac co tam (xc,yc) va ban kinh r .
    Function circum(ByVal x1 As Double, _
                    ByVal y1 As Double, _
                    ByVal x2 As Double, _
                    ByVal y2 As Double, _
                    ByVal x3 As Double, _
                    ByVal y3 As Double, _
                    ByRef xc As Double, _
                    ByRef yc As Double, _
                    ByRef r As Double) As Boolean
        ' Finds the circumcentre where the perpendicular bisectors of sides 1-2 and 2-3 meet, with
        ' m1 and m2 as their slopes. A horizontal side has a vertical bisector, so the centre X is
        ' then just that side's midpoint X. r is returned as the squared radius, which
        ' Triangulate1 compares with squared distances. Example (0,0),(2,0),(0,2): side 1-2 is
        ' horizontal, m2 = 1 through (1,1), xc = 1, yc = 1, r = (2-1)^2 + (0-1)^2 = 2.
        Dim m1 As Double
        Dim m2 As Double
        Dim mx1 As Double
        Dim mx2 As Double
        Dim my1 As Double
        Dim my2 As Double
        Dim dx As Double
        Dim dy As Double
        Dim check As Integer

        circum = True
        check = 0
        ' Three equal Y values mean the points lie on one horizontal line, so no circle exists.
        ' The centre falls back to point 1 with radius 1e12, and False is returned.
        If (Math.Abs(y1 - y2) < 0.000001) And (Math.Abs(y2 - y3) < 0.000001) Then check = 1
        If (check <> 0) Then
            circum = False
            xc = x1
            yc = y1
            r = 1.0E+12
        ElseIf (Math.Abs(y2 - y1) < 0.000001) Then
            m2 = -(x3 - x2) / (y3 - y2)
            mx2 = (x2 + x3) / 2.0
            my2 = (y2 + y3) / 2.0
            xc = (x2 + x1) / 2.0
            yc = (m2 * (xc - mx2)) + my2
        ElseIf (Math.Abs(y3 - y2) < 0.000001) Then
            m1 = -(x2 - x1) / (y2 - y1)
            mx1 = (x1 + x2) / 2.0
            my1 = (y1 + y2) / 2.0
            xc = (x3 + x2) / 2.0
            yc = (m1 * (xc - mx1)) + my1
        Else
            m1 = -(x2 - x1) / (y2 - y1)
            m2 = -(x3 - x2) / (y3 - y2)
            ' Equal bisector slopes mean the three points are collinear, so the same fallback
            ' applies.
            If Math.Abs(m1 - m2) < 0.000001 Then
                circum = False
                xc = x1
                yc = y1
                r = 1.0E+12
            Else
                mx1 = (x1 + x2) / 2.0
                mx2 = (x2 + x3) / 2.0
                my1 = (y1 + y2) / 2.0
                my2 = (y2 + y3) / 2.0
                xc = (m1 * mx1 - m2 * mx2 + my2 - my1) / (m1 - m2)
                yc = (m1 * (xc - mx1)) + my1
            End If
        End If

        ' Measured from point 2, which lies on the circle in every branch that reaches here.
        If circum Then
            dx = x2 - xc
            dy = y2 - yc
            r = (dx * dx) + (dy * dy)
        End If
    End Function
    ''' <summary>
    ''' Inserts dinh(1) to dinh(ndinh) one at a time and returns the triangle count. Tgiac(1..ntri)
    ''' ends up holding vertex indices into dinh, with cex and cey as the circumcentre and rad as
    ''' the squared circumradius. Three helper vertices are appended after ndinh. Each point
    ''' replaces the triangles whose circumcircle contains it, then triangles touching the helpers
    ''' and triangles with a side longer than txtRmax are removed. Only X and Y are used; Z is just
    ''' carried along for drawing.
    ''' </summary>
    Public Function Triangulate1(ByRef ndinh As Integer) As Integer
        Dim dt, dt_x, dt_y As Double
        Dim xmax, xmin, ymax, ymin As Double
        Dim item, j, k, nc, ntri As Integer
        Dim dx1, dx2, ddx, ddy, rr As Double
        Dim tim As Boolean
        Dim smax As Double = Val(Me.txtRmax.Text)
        Dim smin As Double = Val(Me.txtRmin.Text)

        ' Bounding box over the real points only. dt becomes the larger side, and dt_x and dt_y
        ' are reused for the box centre.
        xmax = dinh(1).X : ymax = dinh(1).Y : xmin = xmax : ymin = ymax
        For j = 2 To ndinh
            If dinh(j).X < xmin Then xmin = dinh(j).X
            If dinh(j).X > xmax Then xmax = dinh(j).X
            If dinh(j).Y < ymin Then ymin = dinh(j).Y
            If dinh(j).Y > ymax Then ymax = dinh(j).Y
        Next
        dt_x = xmax - xmin : dt_y = ymax - ymin
        If dt_x > dt_y Then dt = dt_x Else dt = dt_y

        dt_x = (xmax + xmin) / 2.0
        dt_y = (ymax + ymin) / 2.0
        ' 3. Tao siêu tam giác thu nho. Khong lam anh huong nhieu do to chuc diem
        ReDim Preserve dinh(UBound(dinh) + 3)
        dinh(ndinh + 1).X = dt_x - 2.0 * dt : dinh(ndinh + 1).Y = dt_y - dt
        dinh(ndinh + 2).X = dt_x : dinh(ndinh + 2).Y = dt_y + 2.0 * dt
        dinh(ndinh + 3).X = dt_x + 2.0 * dt : dinh(ndinh + 3).Y = dt_y - dt
        '----------------------------------
        Tgiac(1).d1 = ndinh + 1 : Tgiac(1).d2 = ndinh + 2 : Tgiac(1).d3 = ndinh + 3
        ' The mesh starts as the single helper triangle.
        ntri = 1
        ' Clears line entities on the CanhTG layer before a new mesh is built.
        XoaCanhTG()
        '------------------------
        circum(dinh(Tgiac(1).d1).X, dinh(Tgiac(1).d1).Y, _
               dinh(Tgiac(1).d2).X, dinh(Tgiac(1).d2).Y, _
               dinh(Tgiac(1).d3).X, dinh(Tgiac(1).d3).Y, _
               Tgiac(1).cex, Tgiac(1).cey, Tgiac(1).rad)
        ' 4. Phap tam giac hoa Bowyer - Wastson
        For item = 1 To ndinh '' da lay den item roi
            ''
            If (item Mod 1000) = 0 Then ' in ra khu nhin xem dang lam den dau roi
                lbThongbao.Text = "Đang tạo tam giác: " & ntri
                Application.DoEvents()
                ProgressBar1.Value = item
            End If
            ' Tim cac tam giac co rang noi
            '*******
            nc = 0
            ' The point being inserted; dt_x and dt_y are reused here for its coordinates.
            dt_x = dinh(item).X : dt_y = dinh(item).Y    '' lay thanh cac bien tam
            j = 0
            ' Every triangle whose circumcircle strictly contains the point is removed. Its three
            ' edges go to canh in the triangle's own winding, and the last triangle is copied into
            ' its slot with j stepped back so the copy is tested too. A point lying exactly on a
            ' circle keeps that triangle.
            Do
                j = j + 1   ''lay tam giac cu de xem xem co dung duong tron ko
                ddx = Tgiac(j).cex - dt_x : ddy = Tgiac(j).cey - dt_y
                ' rad is already squared, so the squared distance is compared without a square
                ' root.
                If ddx * ddx + ddy * ddy < Tgiac(j).rad Then
                    ''Tim thay tam giac co ban kinh con rang noi dinh dang xet thi or day cac canh cua tam giac cu vao mang canh tam thoi cho nc
                    If UBound(canh) < nc + 3 Then ReDim Preserve canh(UBound(canh) + 200)   ''  giu cho mang doi hoi cac phan tu
                    '' xem lai cac dinh la 2 vong dinh tim thay tam giac cu ==> or  nguoc lai neu chuoi chu vong dinh 123   la 12-23-31
                    canh(nc + 1).d1 = Tgiac(j).d1 : canh(nc + 1).d2 = Tgiac(j).d2
                    canh(nc + 2).d1 = Tgiac(j).d2 : canh(nc + 2).d2 = Tgiac(j).d3
                    canh(nc + 3).d1 = Tgiac(j).d3 : canh(nc + 3).d2 = Tgiac(j).d1
                    nc += 3
                    ''Xoa tam giac cu
                    Tgiac(j) = Tgiac(ntri) : j -= 1 : ntri -= 1 '' copy tam giac cuoi bat ky len vi tri thay the day dau sao
                End If
                '' //ntri khong giam hon the trong qua trinh thuc hien vi the phai tru 1
            Loop Until j >= ntri
            '-------------------
            ' b) Lap tam giac moi muon co tu noi dinh thu item
            ' cac tam giac bi tao ra do tam giac cu gay lu` mat tam giac noi nguoc nhau
            For j = 1 To nc - 1            ''toi luc nay da ko chua bat ky 1 tam giac nao bi gay lu cad. Chung dc xoa het
                ' An edge shared by two removed triangles appears once in each direction, (a,b)
                ' and (b,a). Both copies are zeroed, leaving the outline of the hole; 0 works as a
                ' marker because indices start at 1. Example: removing (a,b,c) and (c,b,d) gives
                ' ab, bc, ca, cb, bd and dc. bc and cb cancel, and four edges remain.
                If ((canh(j).d1 <> 0) And (canh(j).d2 <> 0)) Then      ''  tam giac ban kinh gay lu hong da bi xoa khoi tGiac
                    For k = j + 1 To nc
                        If ((canh(k).d1 <> 0) And (canh(k).d2 <> 0)) Then
                            If (canh(j).d1 = canh(k).d2) Then
                                If (canh(j).d2 = canh(k).d1) Then
                                    canh(j).d1 = 0 : canh(j).d2 = 0
                                    canh(k).d1 = 0 : canh(k).d2 = 0
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            ' 3.2: Tao tam giac moi
            For j = 1 To nc
                ' Each remaining outline edge is joined to the new point, keeping the edge's
                ' direction. circum stores the new triangle's circle for later insertions, and
                ' Tgiac grows 2000 slots at a time.
                If ((canh(j).d1 <> 0) And (canh(j).d2 <> 0)) Then
                    If UBound(Tgiac) < ntri + 1 Then ReDim Preserve Tgiac(UBound(Tgiac) + 2000)
                    ntri += 1
                    Tgiac(ntri).d1 = canh(j).d1
                    Tgiac(ntri).d2 = canh(j).d2
                    Tgiac(ntri).d3 = item
                    tim = circum(dinh(Tgiac(ntri).d1).X, dinh(Tgiac(ntri).d1).Y, _
                           dinh(Tgiac(ntri).d2).X, dinh(Tgiac(ntri).d2).Y, _
                           dinh(Tgiac(ntri).d3).X, dinh(Tgiac(ntri).d3).Y, _
                           Tgiac(ntri).cex, Tgiac(ntri).cey, Tgiac(ntri).rad)
                End If
            Next
        Next
        '-----------------------------------------
        ' 5. Nay, du lo phan siêu tam giác. Giu lai cac tam giác ko chua dinh tu nhien
        ProgressBar1.Value = ndinh              '' da hết mong TG roi
        j = 0
        Do
            j = j + 1
            ' A triangle using a helper vertex (index above ndinh) is dropped by the same
            ' copy-last-and-retest step, leaving only triangles over real points.
            If (Tgiac(j).d1 > ndinh) Or (Tgiac(j).d2 > ndinh) Or (Tgiac(j).d3 > ndinh) Then
                Tgiac(j) = Tgiac(ntri) : j = j - 1 : ntri = ntri - 1
            End If
        Loop Until j >= ntri
        '---------------------------
        ' 6. Loai tam giac co canh >smax
        '-------------------------------------
        j = 0
        Do
            j += 1

            ' Side lengths are measured in the XY plane only.
            rr = Math.Sqrt((dinh(Tgiac(j).d1).X - dinh(Tgiac(j).d2).X) ^ 2 + (dinh(Tgiac(j).d1).Y - dinh(Tgiac(j).d2).Y) ^ 2)
            dx1 = Math.Sqrt((dinh(Tgiac(j).d2).X - dinh(Tgiac(j).d3).X) ^ 2 + (dinh(Tgiac(j).d2).Y - dinh(Tgiac(j).d3).Y) ^ 2)
            dx2 = Math.Sqrt((dinh(Tgiac(j).d3).X - dinh(Tgiac(j).d1).X) ^ 2 + (dinh(Tgiac(j).d3).Y - dinh(Tgiac(j).d1).Y) ^ 2)
            If rr > smax Or dx1 > smax Or dx2 > smax Then '' smax ko duoc bang =0
                Tgiac(j) = Tgiac(ntri) : j -= 1 : ntri -= 1
            End If
        Loop Until j >= ntri
        '-------------------------------------
        ' 7. Tra ve ket qua
        Triangulate1 = ntri
        mdTopo.ntri = ntri
        ' Tgiac ends at ntri, as the edge and point deletions (Xoa_Tgiac) take its upper bound for ntri.
        ReDim Preserve Tgiac(ntri)
    End Function
    ''Purpose:     Xoa layer co ten CanhTG
    Private Sub XoaCanhTG()
        ' Erases only line entities, on every layer named CanhTG; other entity types on those
        ' layers stay.
        Dim ita As Integer
        Dim tt As Integer = frmDrawing.Draw.GetFirstLayer   ''Lay Layer dau tien
        Do While tt <> 0              ''Duyet het Layer
            If frmDrawing.Draw.LayerGetName(tt) = "CanhTG" Then
                ita = frmDrawing.Draw.LayerGetFirstEntity(tt)
                Do While ita <> 0
                    If frmDrawing.Draw.EntityGetType(ita) = dpType.plLine Then
                        frmDrawing.Draw.EntityErase(ita, 1)
                        ita = frmDrawing.Draw.LayerGetNextEntity(tt, ita)
                    Else
                        ita = frmDrawing.Draw.LayerGetNextEntity(tt, ita)
                    End If
                Loop
            End If
            tt = frmDrawing.Draw.GetNextLayer(tt)   ''Lay Layer tiep theo
        Loop
    End Sub
    ''' <summary>
    ''' Erases every entity, of any type, on the first layer whose name matches NameTIN and then
    ''' stops searching. No layer is removed here.
    ''' </summary>
    Private Sub DeleteTIN(ByVal NameTIN As String)
        Dim ita As Integer
        Dim tt As Integer = frmDrawing.Draw.GetFirstLayer   ''Lay Layer dau tien
        Do While tt <> 0              ''Duyet het Layer
            If frmDrawing.Draw.LayerGetName(tt) = NameTIN Then
                ita = frmDrawing.Draw.LayerGetFirstEntity(tt)
                Do While ita <> 0
                    frmDrawing.Draw.EntityErase(ita, 1)
                    ita = frmDrawing.Draw.LayerGetNextEntity(tt, ita)
                Loop
                Exit Do
            End If
            tt = frmDrawing.Draw.GetNextLayer(tt)   ''Lay Layer tiep theo
        Loop
    End Sub
    ''' <summary>
    ''' Builds the mesh from the loaded points and draws it. It clips optionally to the EntPolyline
    ''' outline, checks the point count, runs Triangulate1, then converts the triangles into unique
    ''' edges drawn as lines on the layer named in txtTenTIN. Any error jumps to LoiTaoTIN, which
    ''' hides the bar and reports Err.Description.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMakeTriangle.Click
        On Error GoTo LoiTaoTIN  ''Neu co loi thi bao loi va dung lai
        Dim ketqua, IDLtg As Integer
        ' Resets Tgiac to slots 0 and 1; Triangulate1 uses slot 1 for the helper triangle and
        ' grows the array as triangles are added.
        ReDim Tgiac(1)

        ''''Chi tao TIN trong giua hai Polyline
        If EntPolyline > 0 Then
            ' When a boundary polyline handle is set, its vertices are read with X and Y swapped
            ' to match dinh.
            Dim nTopo As Integer = frmDrawing.Draw.PlineGetNumVers(EntPolyline)
            Dim xTopo(nTopo) As Double
            Dim yTopo(nTopo) As Double
            ' A closed outline repeats its first vertex at the end, and that copy is left out of
            ' the count. Example: a square stored as 5 vertices, with vertex 4 equal to vertex 0,
            ' gives nTopo 4.
            If frmDrawing.Draw.PlineGetY(EntPolyline, 0) = frmDrawing.Draw.PlineGetY(EntPolyline, nTopo - 1) And frmDrawing.Draw.PlineGetX(EntPolyline, 0) = frmDrawing.Draw.PlineGetX(EntPolyline, nTopo - 1) Then
                nTopo = nTopo - 1
            End If
            For i = 0 To nTopo - 1
                xTopo(i) = frmDrawing.Draw.PlineGetY(EntPolyline, i)
                yTopo(i) = frmDrawing.Draw.PlineGetX(EntPolyline, i)
            Next
            ' A point for which InPolyline returns False is overwritten with the last point and
            ' tPoints shrinks, with ii stepped back so the moved point is checked. The order of
            ' dinh changes and the array is not resized.
            ii = 0
            Do
                ii += 1
                If Not InPolyline(dinh(ii).X, dinh(ii).Y, xTopo, yTopo, nTopo) Then
                    dinh(ii).X = dinh(tPoints).X
                    dinh(ii).Y = dinh(tPoints).Y
                    dinh(ii).Z = dinh(tPoints).Z
                    ii -= 1 : tPoints -= 1
                End If
            Loop Until ii >= tPoints
        End If
        ''''''''''''''''''''
        If tPoints < 3 Then
            MsgBox("Chưa có dữ liệu", vbExclamation, "Cảnh báo")
            Exit Sub
        End If
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = tPoints
        lbThongbao.Text = "Đang tạo lưới tam giác"
        lbThongbao.Update()
        If tPoints = 0 Then
            MsgBox("Chưa có dữ liệu toạ độ")
        End If
        ' If neither FindKey nor FindSerial returns True and there are more than 1000 points, the
        ' user is told, may open frmDangky, and nothing is built.
        If (Not FindKey()) And (Not FindSerial()) And tPoints > 1000 Then
            Me.ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & _
                        vbCrLf & "Số lượng điểm không quá 1000 điểm." _
                        & vbCrLf & vbCrLf & "Xin vui lòng cắm khoá cứng hoặc" _
                        & vbCrLf & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If
        If tPoints > 2 Then
            ' Clears the previous mesh on the target layer before triangulating.
            DeleteTIN(txtTenTIN.Text)
            ketqua = Triangulate1(tPoints)
        End If

        ' Creates the target layer; IDLtg is its id for EntityPutLayerID below.
        frmDrawing.Draw.AddLayer(txtTenTIN.Text, 170, 1, -1)
        IDLtg = mdCadApi3.GetIdLayer(txtTenTIN.Text)

        '' Xoa canh chung----------------------------------
        ncanh = 0

        ' Three edges per triangle. canh is reused from Triangulate1 and resized to hold exactly
        ' ketqua*3 entries from index 1.
        ReDim canh(ketqua * 3)     '' mot tam giac 3 canh
        lbThongbao.Text = "Cập nhật cạnh tam giác "
        Application.DoEvents()
        ' Edges are listed in each triangle's own vertex order. An edge shared by two triangles
        ' with the same winding therefore appears once as (a,b) and once as (b,a).
        For i = 1 To ketqua  '' cac tam giac. tam giac cu
            canh(ncanh + 1).d1 = Tgiac(i).d1 : canh(ncanh + 1).d2 = Tgiac(i).d2
            canh(ncanh + 2).d1 = Tgiac(i).d2 : canh(ncanh + 2).d2 = Tgiac(i).d3
            canh(ncanh + 3).d1 = Tgiac(i).d3 : canh(ncanh + 3).d2 = Tgiac(i).d1
            ncanh += 3
        Next
        ''''''''''''''''''''''''''''''''''''''''''''''
        lbThongbao.Text = "Cập nhật cạnh tam giác "
        Application.DoEvents()

        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = ncanh

        ' Only the later reversed copy is zeroed, so each shared edge survives once. Exit For
        ' stops at the first match, because in a triangulation an edge belongs to at most two
        ' triangles. Example: two triangles sharing one edge give 6 entries and 5 lines.
        For j = 1 To ncanh - 1
            If j Mod 1000 = 0 Then ProgressBar1.Value = j
            If canh(j).d1 <> 0 And canh(j).d2 <> 0 Then    ''  dinh dan da bi dat tro lai
                For k = j + 1 To ncanh
                    If canh(k).d1 <> 0 And canh(k).d2 <> 0 Then
                        If (canh(j).d1 = canh(k).d2) Then
                            If (canh(j).d2 = canh(k).d1) Then
                                canh(k).d1 = 0 : canh(k).d2 = 0
                                Exit For ''da co 2 canh nguoc lai thi chuyen qua canh khac
                            End If
                        End If
                    End If
                Next
            End If
        Next
        ' Compacts canh by moving the last entry into each zeroed slot and re-testing that slot,
        ' so canh(1..ncanh) ends up holding only real edges.
        j = 0
        Do
            j += 1
            If canh(j).d1 = 0 And canh(j).d2 = 0 Then
                canh(j).d1 = canh(ncanh).d1 : canh(j).d2 = canh(ncanh).d2
                ncanh -= 1 : j -= 1
            End If
        Loop Until j >= ncanh
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 9. Ky hieu cac canh
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        lbThongbao.Text = "Vẽ tam giác"
        Application.DoEvents()
        ProgressBar1.Minimum = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = ncanh

        For j = 1 To ncanh       '' Vi tri mang d1, d2, d3 van con con chu, 
            If j Mod 1000 = 0 Then ProgressBar1.Value = j

            ' dinh holds swapped coordinates, so Y is passed as the drawing's X and X as its Y,
            ' with Z as the third coordinate.
            Dim idcanh As Integer = frmDrawing.Draw.AddLine(dinh(canh(j).d1).Y, dinh(canh(j).d1).X, dinh(canh(j).d1).Z, _
                           dinh(canh(j).d2).Y, dinh(canh(j).d2).X, dinh(canh(j).d2).Z)
            frmDrawing.Draw.EntityPutLayerID(idcanh, IDLtg)
        Next
        ProgressBar1.Value = ncanh
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ReDim Preserve canh(ncanh)
        Me.ProgressBar1.Visible = False
        ' The form closes first; the lines after this only touch frmDrawing.
        Me.Close()
        ' The editing and contour commands on frmDrawing are enabled only when ntri exceeds 1.
        If ntri > 1 Then
            frmDrawing.mnuThemcanh.Enabled = True
            frmDrawing.mnuXoacanh.Enabled = True
            frmDrawing.mnuLatcanh.Enabled = True
            frmDrawing.mnuThemdiem.Enabled = True
            frmDrawing.mnuXoadiem.Enabled = True
            frmDrawing.mnuSuadiem.Enabled = True
            frmDrawing.mnuChonduongdut.Enabled = True
            frmDrawing.mnuVeDuongDongMuc.Enabled = True
            frmDrawing.tbTopAddline.Enabled = True
            frmDrawing.tbTopDelline.Enabled = True
            frmDrawing.tbTopFlipface.Enabled = True
            frmDrawing.tbTopAddPoint.Enabled = True
            frmDrawing.tbTopDelPoint.Enabled = True
            frmDrawing.tbTopEditPoint.Enabled = True
            frmDrawing.tbTopBreakline.Enabled = True
            frmDrawing.tbTopBound.Enabled = True
            frmDrawing.tbTopContou.Enabled = True
        End If
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
        Exit Sub
LoiTaoTIN:
        Me.ProgressBar1.Visible = False
        MsgBox("Lỗi khi tạo lưới tam giác: " & Err.Description, vbExclamation, "Cảnh báo")
    End Sub

    Private Sub mnuHuongdan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHuongdan.Click

    End Sub

    Private Sub CmdThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdThoat.Click
        Me.Dispose()
    End Sub

    Private Sub mnuLuusolieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLuusolieu.Click


    End Sub

    Private Sub cboKieuDT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKieuDT.SelectedIndexChanged
        ' txtSmin is enabled only for the polyline input type, the one case in CmdDocXYH_Click
        ' that reads it.
        If cboKieuDT.Text = "Đường thẳng 3D" Then
            txtSmin.Enabled = True
        Else
            txtSmin.Enabled = False
        End If
    End Sub

    Private Sub CmdDgBao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDgBao.Click
        ' Sets LENH to 10 and runs drawing command 501, then minimises the form so the drawing can
        ' be reached. The Resize handler drops TopMost as a result.
        LENH = 10
        frmDrawing.Draw.Execute(501)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btChonLop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChonLop.Click
        ' Same as CmdDgBao_Click, but with LENH set to 11.
        LENH = 11
        frmDrawing.Draw.Execute(501)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub mnuDocsolieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDocsolieu.Click


    End Sub

End Class
