' Marks stakes along a route polyline and sets up the model-choice controls on this form. The two
' stake-drawing handlers first walk the drawing's layers to find a polyline on the layer named in
' cboPlineName. They store it in the form-level EntPolyline and nVer fields and write its length
' to txtSmax. They then draw 2-unit cross lines onto a companion layer whose name adds "_COC".
' Vertex stakes are added or erased by a checkbox, distance-spaced stakes by a button, and a third
' button hands point picking to the drawing control. The option handlers enable inputs and refill
' two combos, and TimTenCoc looks up the nearest stored stake name.
Imports System.Math

Partial Friend Class frmMatcat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checking draws a cross line at every vertex of the route polyline, and unchecking erases the
    ''' lines centred on vertices. Vertex coordinates are read with Y into the x variables and X
    ''' into the y variables, and AddLine gets them swapped back. So each angle from alfa is applied
    ''' with Cos to the Y axis and Sin to the X axis.
    ''' </summary>
    Private Sub chkChenCoctaidinh_CheckedChanged(sender As Object, e As EventArgs) Handles chkChenCoctaidinh.CheckedChanged
        Dim a As Double, b As Double, d As Double, h As Double, k As Double
        Dim x1 As Double, y1 As Double
        Dim x2 As Double, y2 As Double
        Dim x3 As Double, y3 As Double
        Dim x4 As Double, y4 As Double
        Dim x5 As Double, y5 As Double
        Dim Found As Boolean = False

        hLayer = frmDrawing.Draw.GetFirstLayer
        ' Every layer is visited, so a later layer with the same name would replace EntPolyline.
        ' Within a layer only the first polyline is used.
        Do While hLayer
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        Found = True
                        EntPolyline = hEnt
                        ' The formatted length uses the format string in txtDCX_TD and overwrites
                        ' whatever was in txtSmax.
                        nVer = frmDrawing.Draw.PlineGetNumVers(EntPolyline)
                        '---Tinh chieu dai tuyen de tuy xac xuat lay mau
                        txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(EntPolyline), txtDCX_TD.Text)
                        Exit Do
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                Loop
            End If

            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        If chkChenCoctaidinh.Checked = True Then
            If Found = False Then
                MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", MsgBoxStyle.Exclamation, "Cảnh báo")
                ' Clearing the box raises this handler again. That run takes the unchecked branch,
                ' finds no polyline and leaves at its Found test.
                chkChenCoctaidinh.Checked = False
                Exit Sub
            End If
            frmDrawing.Draw.AddLayer(cboPlineName.Text + "_COC", 6, 1, 1)
            ' Vertex 0 gets a tick only in the i = 0 branch and the last vertex only when i =
            ' nVer-2. Each vertex in between gets its bisector tick as vertex i. With exactly two
            ' vertices only the i = 0 branch runs, so only the first vertex is marked, and fewer
            ' than two vertices draws nothing.
            For i = 0 To nVer - 2
                ' At i = 0 there is no previous vertex, so vertex 0 is used, but the i = 0 branch
                ' never reads x1/y1.
                If i = 0 Then
                    x1 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
                    y1 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
                Else
                    x1 = frmDrawing.Draw.PlineGetY(EntPolyline, i - 1)
                    y1 = frmDrawing.Draw.PlineGetX(EntPolyline, i - 1)
                End If
                x2 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
                y2 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
                x3 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
                y3 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)
                If i = 0 Then
                    h = x3 - x2
                    k = y3 - y2
                    ' b and d are a plus a quarter and three quarters of a turn, reduced by 2π
                    ' when above it, giving the two directions perpendicular to the segment.
                    ' Example: a = 0 gives b = π/2 and d = 3π/2, so the line runs from (x2, y2 −
                    ' 1) to (x2, y2 + 1). It is two units long and centred on the vertex.
                    a = alfa(h, k)
                    b = a + 1.570796326794895
                    If b > 6.28318530717958 Then b = b - 6.28318530717958
                    d = a + 4.712388980384685
                    If d > 6.28318530717958 Then d = d - 6.28318530717958

                    x4 = x2 + Cos(d)
                    y4 = y2 + Sin(d)
                    x5 = x2 + Cos(b)
                    y5 = y2 + Sin(b)
                    ' Ends are passed as (y, x) so the drawing receives X first, and the new line
                    ' is then moved onto the _COC layer found by name.
                    hEnt = frmDrawing.Draw.AddLine(y4, x4, 0, y5, x5, 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboPlineName.Text + "_COC"))
                Else
                    ' On the last segment the end vertex gets a tick perpendicular to that
                    ' segment, drawn about x3/y3. The code then also draws vertex i's bisector
                    ' tick.
                    If i = nVer - 2 Then
                        h = x3 - x2
                        k = y3 - y2
                        a = alfa(h, k)
                        b = a + 1.570796326794895
                        If b > 6.28318530717958 Then b = b - 6.28318530717958
                        d = a + 4.712388980384685
                        If d > 6.28318530717958 Then d = d - 6.28318530717958

                        x4 = x3 + Cos(d)
                        y4 = y3 + Sin(d)
                        x5 = x3 + Cos(b)
                        y5 = y3 + Sin(b)
                        hEnt = frmDrawing.Draw.AddLine(y4, x4, 0, y5, x5, 0)
                        frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboPlineName.Text + "_COC"))
                    End If
                    ' b is the direction to the next vertex and d the direction back to the
                    ' previous one. a is the angle between them brought into 0..2π, and b + π −
                    ' a/2 is the halfway direction, so the tick bisects the corner. Example on a
                    ' straight run where alfa gives θ forward and θ + π back: a = −π becomes π,
                    ' and b = θ + π/2, the same perpendicular as at the ends.
                    h = x3 - x2
                    k = y3 - y2
                    b = alfa(h, k)
                    h = x1 - x2
                    k = y1 - y2
                    d = alfa(h, k)
                    a = b - d
                    If a < 0 Then a = 6.28318530717958 + a
                    b = b + Pi - a / 2
                    If b > 6.28318530717958 Then b = b - 6.28318530717958
                    d = b + Pi
                    If d > 6.28318530717958 Then d = d - 6.28318530717958
                    x4 = x2 + Cos(d)
                    y4 = y2 + Sin(d)
                    x5 = x2 + Cos(b)
                    y5 = y2 + Sin(b)
                    hEnt = frmDrawing.Draw.AddLine(y4, x4, 0, y5, x5, 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboPlineName.Text + "_COC"))

                End If
            Next
            frmDrawing.Draw.Update()
        Else
            ' With no route there is nothing to match against, and this is where the re-entrant
            ' call after a failed check ends.
            If Found = False Then Exit Sub
            hLayer = frmDrawing.Draw.GetFirstLayer
            Do While hLayer
                ' Only the first layer with the _COC name is searched, because Exit Do below
                ' leaves the layer walk after it.
                If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text & "_COC" Then
                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                    Do While hEnt
                        ' A line is erased when its midpoint lies within 1e-7 of some route vertex
                        ' on both axes, which matches the vertex ticks since each is centred on
                        ' its vertex. Ticks placed by distance sit inside segments and are kept
                        ' unless one falls exactly on a vertex.
                        If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plLine Then
                            y1 = frmDrawing.Draw.LineGetX1(hEnt)
                            x1 = frmDrawing.Draw.LineGetY1(hEnt)
                            y2 = frmDrawing.Draw.LineGetX2(hEnt)
                            x2 = frmDrawing.Draw.LineGetY2(hEnt)
                            For i = 0 To nVer - 1
                                x3 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
                                y3 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
                                If Math.Abs((x1 + x2) / 2 - x3) < 0.0000001 And Math.Abs((y1 + y2) / 2 - y3) < 0.0000001 Then
                                    frmDrawing.Draw.EntityErase(hEnt, 1)
                                    Exit For
                                End If
                            Next
                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                        Else
                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                        End If
                    Loop
                    Exit Do
                End If
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            Loop
            frmDrawing.Draw.Update()

        End If
    End Sub

    ''' <summary>
    ''' After confirming the route layer holds a polyline, this sets LENH, calls AddLayer for the
    ''' _COC layer, calls Execute(201), turns snapping on with mode 511 and minimizes this form. No
    ''' stake is drawn here, and unlike the other handlers it leaves EntPolyline, nVer and txtSmax
    ''' unchanged.
    ''' </summary>
    Private Sub cmdChenCoctrentuyen_Click(sender As Object, e As EventArgs) Handles cmdChenCoctrentuyen.Click
        Dim Found As Boolean = False

        hLayer = frmDrawing.Draw.GetFirstLayer
        Do While hLayer
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        Found = True
                        Exit Do
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                Loop

            End If

            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop

        If Found = False Then
            MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", MsgBoxStyle.Exclamation, "Cảnh báo")
            ' If the box was checked, clearing it runs that handler, whose own search also fails
            ' and exits.
            chkChenCoctaidinh.Checked = False
        Else
            LENH = 42
            frmDrawing.Draw.AddLayer(cboPlineName.Text + "_COC", 6, 1, 1)
            frmDrawing.Draw.Execute(201)
            frmDrawing.Draw.SnapPutOn(1)
            frmDrawing.Draw.SnapPutMode(511)
            WindowState = FormWindowState.Minimized
            'nhap diem goc de ve
        End If

    End Sub

    ''' <summary>
    ''' Places cross lines every txtds units along the route, starting past the distance in txtSmin.
    ''' The first loop finds the segment soc that holds the start point and its offset in that
    ''' segment. The second loop walks on from soc, carrying leftover distance across vertices.
    ''' </summary>
    Private Sub cmdPSCoctheoKC_Click(sender As Object, e As EventArgs) Handles cmdPSCoctheoKC.Click
        Dim a As Double, b As Double, d As Double, h As Double, k As Double, dliso As Double
        Dim huong As Double, x5 As Double, y5 As Double, x4 As Double, y4 As Double
        Dim x2 As Double, y2 As Double
        Dim x3 As Double, y3 As Double

        Dim chieudaivevao As Double, le As Double, dynamic_granu As Double, Limitus As Double
        Dim Found As Boolean = False

        hLayer = frmDrawing.Draw.GetFirstLayer
        Do While hLayer
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        Found = True
                        EntPolyline = hEnt
                        nVer = frmDrawing.Draw.PlineGetNumVers(EntPolyline)
                        '---Tinh chieu dai tuyen de tuy xac xuat lay mau
                        txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(EntPolyline), txtDCX_TD.Text)
                        Exit Do
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                Loop
            End If

            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        If Found = False Then MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", MsgBoxStyle.Exclamation, "Cảnh báo") : Exit Sub
        Dim soc As Integer
        huong = 0
        dynamic_granu = 0
        ' Val gives 0 for non-numeric text. If Limitus is never exceeded, soc and dynamic_granu
        ' stay 0 and ticks are measured from vertex 0.
        Limitus = Val(txtSmin.Text)
        ' txtSmax was just overwritten by the search, so chieudaivevao is the formatted total
        ' route length, not a typed value.
        chieudaivevao = Val(txtSmax.Text)
        Le = Val(txtds.Text)
        If Le <= 0 Then MsgBox("Khoảng cách cọc phải lớn hơn 0.", MsgBoxStyle.Exclamation, "Cảnh báo") : Exit Sub
        'nham lay khoang cach
        For i = 0 To frmDrawing.Draw.PlineGetNumVers(EntPolyline) - 2
            'xac dinh toa do
            x2 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
            y2 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
            x3 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
            y3 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)
            '---tim tong khoang cach nho hon
            h = x3 - x2
            k = y3 - y2
            ' Example: with segments of 10, 10 and 10 and Limitus 15, huong is 10 after segment 0,
            ' which is not past 15. After segment 1 huong is 20, so soc = 1 and dynamic_granu = 10
            ' − (20 − 15) = 5, which is 15 units along the route.
            dliso = Sqrt(h * h + k * k)
            huong = huong + dliso
            ' The test is strict, so a Limitus equal to a vertex's distance picks the following
            ' segment with offset 0.
            If huong > Limitus Then
                soc = i
                dynamic_granu = dliso - (huong - Limitus)
                Exit For
            Else
                ' Jumps to the label just before Next, the same as continuing the loop.
                GoTo ketmat
            End If
            '-------OK xac dinh duoc toa do tu khoang cach
            'giai vector
ketmat:
        Next
        ' huong restarts at zero, so from here it counts length from vertex soc, not from the
        ' route's start.
        huong = 0
        frmDrawing.Draw.AddLayer(cboPlineName.Text + "_COC", 6, 1, 1)

        For i = soc To frmDrawing.Draw.PlineGetNumVers(EntPolyline) - 2
            'xac dinh toa do
            x2 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
            y2 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
            x3 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
            y3 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)
            h = x3 - x2
            k = y3 - y2
            a = alfa(h, k)
            dliso = Sqrt(h * h + k * k)
            huong = huong + dliso
            ' Le is added before any tick, so the first tick lands Le past the start point.
            ' Continuing the example with Le = 4, dynamic_granu becomes 9, which is below 10, so a
            ' tick goes 9 along segment 1, at 19 along the route.
            dynamic_granu = dynamic_granu + Le

            ' Le must be positive. Zero, negative or non-numeric txtds values are rejected above,
            ' since the offset would never grow and this loop would not end.
            While dynamic_granu < dliso
                ' huong + dynamic_granu − dliso is the tick's distance from vertex soc. Once it
                ' passes chieudaivevao, the GoTo leaves both loops.
                If huong + dynamic_granu - dliso > chieudaivevao Then GoTo endif_limit
                '---doan cai nay dung khi hai dau cua voi thang song song
                b = a + 1.570796326794895
                If b > 6.28318530717958 Then b = b - 6.28318530717958
                d = a + 4.712388980384685
                If d > 6.28318530717958 Then d = d - 6.28318530717958
                ' doan nui ve hai chieu(1) 
                x4 = x2 + dynamic_granu * Cos(a) + Cos(d)
                y4 = y2 + dynamic_granu * Sin(a) + Sin(d)
                x5 = x2 + dynamic_granu * Cos(a) + Cos(b)
                y5 = y2 + dynamic_granu * Sin(a) + Sin(b)
                hEnt = frmDrawing.Draw.AddLine(y4, x4, 0, y5, x5, 0)
                frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboPlineName.Text + "_COC"))
                dynamic_granu = dynamic_granu + Le
            End While
            ' Carries the overshoot into the next segment, less Le because the next pass adds Le
            ' again. In the example 13 exceeds 10, giving 13 − 10 − 4 = −1. The next segment's
            ' first tick is at 3, or 23 along the route, which keeps the 4-unit spacing.
            dynamic_granu = (dynamic_granu - dliso) - Le
        Next
' Reached from the limit test or after the last segment, and either way the drawing is refreshed.
endif_limit:
        frmDrawing.Draw.Update()
    End Sub

    ''' <summary>
    ''' Disables the Rmax inputs and cboEntTD. It refills cboLayerBlockTD with a placeholder, then
    ''' the name of each block holding a polyline of exactly three vertices.
    ''' </summary>
    Private Sub optTDtoTIN_CheckedChanged(sender As Object, e As EventArgs) Handles optTDtoTIN.CheckedChanged
        Dim hBlock As Integer, hPtr As Integer
        If optTDtoTIN.Checked = True Then
            lbRmax.Enabled = False
            txtRmax.Enabled = False
            cboLayerBlockTD.Enabled = True
            cboEntTD.Enabled = False
            'Đưa các tên Lớp có biên dạng là Tin vào cboLayerBlockTD
            cboLayerBlockTD.Items.Clear()
            cboLayerBlockTD.Items.Add("Chọn mô hình")
            cboLayerBlockTD.Text = "Chọn mô hình"
            hBlock = frmDrawing.Draw.GetFirstBlock
            Do While hBlock
                hPtr = frmDrawing.Draw.BlockGetFirstPtr(hBlock)
                Do While hPtr
                    hEnt = frmDrawing.Draw.GetEntityByPtr(hPtr)
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        'Kiểm tra xem có phải là Tin không, dựa vào số đỉnh có bằng 3 hay không
                        If frmDrawing.Draw.PlineGetNumVers(hEnt) = 3 Then
                            cboLayerBlockTD.Items.Add(frmDrawing.Draw.BlockGetName(hBlock))
                            ' Stops at the first such polyline so each block name is added once.
                            Exit Do
                        End If
                    End If
                    hPtr = frmDrawing.Draw.BlockGetNextPtr(hBlock, hPtr)
                Loop
                hBlock = frmDrawing.Draw.GetNextBlock(hBlock)
            Loop
        End If

    End Sub

    Private Sub optTDtoPline3D_CheckedChanged(sender As Object, e As EventArgs) Handles optTDtoPline3D.CheckedChanged
        ' Only the two combos are disabled, and lbRmax and txtRmax keep whatever state the
        ' previous option left.
        If optTDtoPline3D.Checked = True Then
            cboLayerBlockTD.Enabled = False
            cboEntTD.Enabled = False
        End If
    End Sub


    Private Sub optTDtoNearest_CheckedChanged(sender As Object, e As EventArgs) Handles optTDtoNearest.CheckedChanged
        ' This local hLayer hides the form-level field, so listing layers leaves the handle used
        ' by the stake handlers unchanged.
        Dim hLayer As Integer
        If optTDtoNearest.Checked = True Then
            lbRmax.Enabled = True
            txtRmax.Enabled = True
            cboLayerBlockTD.Enabled = True
            cboEntTD.Enabled = True

            ''Với hợp nhất theo bản đồ thì đưa các tên lớp vào cboLayerBlockTD
            cboLayerBlockTD.Items.Clear()
            cboLayerBlockTD.Items.Add("Chọn lớp cần lọc")
            cboLayerBlockTD.Text = "Chọn lớp cần lọc"
            hLayer = frmDrawing.Draw.GetFirstLayer
            Do While hLayer
                cboLayerBlockTD.Items.Add(frmDrawing.Draw.LayerGetName(hLayer))
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            Loop
        End If
    End Sub
    ''' <summary>
    ''' Uses the same block scan as optTDtoTIN but fills cboLayerBlockTN, and it disables the Hmax
    ''' inputs rather than the Rmax ones.
    ''' </summary>
    Private Sub optTNtoTIN_CheckedChanged(sender As Object, e As EventArgs) Handles optTNtoTIN.CheckedChanged
        Dim hBlock As Integer, hPtr As Integer
        If optTNtoTIN.Checked = True Then
            cboLayerBlockTN.Enabled = True
            cboEntTN.Enabled = False
            lbLechMCN.Enabled = False
            txtHmax.Enabled = False
            'Đưa các tên Lớp có biên dạng là Tin vào cboLayerBlockTN
            cboLayerBlockTN.Items.Clear()
            cboLayerBlockTN.Items.Add("Chọn mô hình")
            cboLayerBlockTN.Text = "Chọn mô hình"
            hBlock = frmDrawing.Draw.GetFirstBlock
            Do While hBlock
                hPtr = frmDrawing.Draw.BlockGetFirstPtr(hBlock)
                Do While hPtr
                    hEnt = frmDrawing.Draw.GetEntityByPtr(hPtr)
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        'Kiểm tra xem có phải là Tin không, dựa vào số đỉnh có bằng 3 hay không
                        If frmDrawing.Draw.PlineGetNumVers(hEnt) = 3 Then
                            cboLayerBlockTN.Items.Add(frmDrawing.Draw.BlockGetName(hBlock))
                            Exit Do
                        End If
                    End If
                    hPtr = frmDrawing.Draw.BlockGetNextPtr(hBlock, hPtr)
                Loop
                hBlock = frmDrawing.Draw.GetNextBlock(hBlock)
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Runs when optTNtoEnt3D changes and disables every input in the TN group.
    ''' </summary>
    Private Sub optTNtoPline3D_CheckedChanged(sender As Object, e As EventArgs) Handles optTNtoEnt3D.CheckedChanged
        If optTNtoEnt3D.Checked = True Then
            cboLayerBlockTN.Enabled = False
            cboEntTN.Enabled = False
            lbLechMCN.Enabled = False
            txtHmax.Enabled = False
        End If
    End Sub

    Private Sub optTNtoNearest_CheckedChanged(sender As Object, e As EventArgs) Handles optTNtoNearest.CheckedChanged
        ' This is a local hLayer, as in optTDtoNearest, so the form-level handle is not touched.
        Dim hLayer As Integer
        If optTNtoNearest.Checked = True Then
            cboLayerBlockTN.Enabled = True
            cboEntTN.Enabled = True
            lbLechMCN.Enabled = True
            txtHmax.Enabled = True
            'Với hợp nhất theo bản đồ thì đưa các tên lớp vào cboLayerBlockTN
            cboLayerBlockTN.Items.Clear()
            cboLayerBlockTN.Items.Add("Chọn lớp cần lọc")
            cboLayerBlockTN.Text = "Chọn lớp cần lọc"
            hLayer = frmDrawing.Draw.GetFirstLayer
            Do While hLayer
                cboLayerBlockTN.Items.Add(frmDrawing.Draw.LayerGetName(hLayer))
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Returns the ten of the diemcoc entry nearest (x, y). It returns an empty string when tPoints
    ''' is 0 or when that distance is not below both delta and the starting 1000. A name is set only
    ''' at a new minimum, and later minima are smaller, so the last name set belongs to the nearest
    ''' point.
    ''' </summary>
    Private Function TimTenCoc(ByVal x As Double, ByVal y As Double, ByVal delta As Double) As String
        Dim dx As Double, dy As Double, delta1 As Double, i As Integer

        TimTenCoc = ""
        delta1 = 1000
        For i = 0 To tPoints - 1
            ' Kiểm tra khoảng cách giữa tâm đường tròn với điểm này, lấy điểm có khoảng cách nhỏ hơn
            dx = x - diemcoc(i).x
            dy = y - diemcoc(i).y
            ' The comparison is strict, so the first of equally near points is kept. Example with
            ' delta 4 and distances 5, 2 and 3: 5 becomes the minimum but is not below 4, 2 sets
            ' the name, and 3 is no new minimum, so the second point's name is returned.
            If delta1 > Math.Sqrt(dx * dx + dy * dy) Then
                delta1 = Math.Sqrt(dx * dx + dy * dy)
                If delta1 < delta Then
                    TimTenCoc = diemcoc(i).ten
                End If
            End If
        Next i

    End Function

End Class
