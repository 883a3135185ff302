' Fills a long-section table and left and right cross-section tables from the drawing held by
' frmDrawing.Draw. It finds the route polyline, its origin point and its stake lines, works out
' each stake's chainage and turning angle, and sorts the stakes by chainage into Coc. It then
' gives each stake an elevation from the source the user picked: a TIN, the 3D route polyline, or
' the nearest point, text or block. Finally it collects offset and elevation pairs on each side of
' the stake, either from crossings with 3D lines or TIN edges or from nearby points. The point set
' BD and the line set lstLine3D are loaded at the first stake and reused for every later one, so
' the order of the stake loops matters. Coc, diemcoc, lstLine3D, nCoc and tPoints are not declared
' in this method and keep what it leaves in them.
Partial Friend Class frmMatcat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole update in one pass: route and stake checks, chainage, the long-section table,
    ''' then the cross-section tables for each stake. Every early Exit Sub happens before the tables
    ''' are cleared, so a failed check leaves them as they were.
    ''' </summary>
    Private Sub CmdCapnhat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCapnhat.Click

        'phần quét tim tuyến
        On Error Resume Next

        'Read Polyline

        Dim sStake, a, b, d, HTIM, KTIM, SaiSo3D, Tn1, Tn2, Tn3, Vmin, Vmax, S2, dScdon, RadTam, dX, dY, dDoan, Hmax, Dmax, dTam, zTam As Double
        ' The Double scratch names above change role from block to block. In every segment or line
        ' read, KTIM and Tn2 come from drawing Y values and HTIM and Tn1 from X values. SaiSo3D
        ' and Tn3 hold a stake midpoint, but which of them holds Y differs between the stake check
        ' and the later passes.
        Dim jk, Nstake As Integer
        Dim nGoc As Integer
        Dim GOC, hEntPL, hEnt1, nLine As Integer
        Dim TenCoc As String
        Dim Tuyen As Boolean = False
        ' Pi2 is a full turn in radians. Angles from alfa, and differences between them, are
        ' brought back into range by adding or subtracting it.
        Const Pi As Double = 3.14159265358979
        Const Pi2 As Double = 6.28318530717958

        'chọn tuyến Polyline
        hLayer = frmDrawing.Draw.GetFirstLayer()
        ' Scans every layer whose name matches the route combo text and takes the first polyline
        ' on it as the route. nVer is its vertex count, and its length is shown in txtSmax.
        Do While hLayer <> 0
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt <> 0
                    ' Exit Do leaves only the entity loop, so the layer scan keeps going. If
                    ' several layers carry the route name, the polyline on the last of them
                    ' becomes the route.
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        Tuyen = True
                        EntPolyline = hEnt
                        nVer = frmDrawing.Draw.PlineGetNumVers(EntPolyline)
                        ' txtDCX_TD holds a Format pattern. The same pattern is used later for
                        ' chainages, elevations and stake names.
                        txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(EntPolyline), txtDCX_TD.Text)
                        Exit Do
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                Loop
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        ' No polyline was found on any layer with the route name, so nothing else can be computed.
        If Tuyen = False Then
            MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If
        ' chọn gốc sân
        Tuyen = False
        hLayer = frmDrawing.Draw.GetFirstLayer()
        ' The origin must sit on a layer named after the route with "_GOC" appended.
        Do While hLayer <> 0
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text & "_GOC" Then
                nGoc = 0
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt <> 0
                    ' Entity type 1 is read with the Point calls elsewhere in this method.
                    ' Counting stops at the first such entity, so nGoc ends as 0 or 1.
                    If frmDrawing.Draw.EntityGetType(hEnt) = 1 Then
                        nGoc = nGoc + 1
                        GOC = hEnt
                        Tuyen = True
                        Exit Do
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                Loop
                ' The origin layer exists but holds no type-1 entity.
                If nGoc = 0 Then
                    MsgBox("Gốc tuyến chưa được chọn, Hãy chỉ gốc tuyến.", MsgBoxStyle.Exclamation, "Cảnh báo")
                    Exit Sub
                End If
                ' Only the first layer with the origin name is examined.
                Exit Do
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        ' No layer carries the origin name at all.
        If Tuyen = False Then
            MsgBox("Gốc tuyến chưa được chọn, Hãy chỉ gốc tuyến.", MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If

        'Đọc cọc
        Tuyen = False
        ' Checks that at least one line on the route's "_COC" layer has its midpoint on the route.
        ' The layer holding such a line is remembered for the chainage pass.
        hLayer = frmDrawing.Draw.GetFirstLayer()
        Do While hLayer <> 0
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text & "_COC" Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plLine Then
                        HTIM = frmDrawing.Draw.LineGetX1(hEnt)
                        KTIM = frmDrawing.Draw.LineGetY1(hEnt)
                        Tn1 = frmDrawing.Draw.LineGetX2(hEnt)
                        Tn2 = frmDrawing.Draw.LineGetY2(hEnt)
                        ' Here Tn3 is the stake midpoint's Y and SaiSo3D its X. In the chainage
                        ' and table passes these two names swap roles.
                        Tn3 = (KTIM + Tn2) / 2
                        SaiSo3D = (HTIM + Tn1) / 2

                        For i = 0 To nVer - 2
                            KTIM = frmDrawing.Draw.PlineGetY(EntPolyline, i)
                            HTIM = frmDrawing.Draw.PlineGetX(EntPolyline, i)
                            Tn2 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
                            Tn1 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)
                            ' A midpoint within 1e-7 of a segment's start vertex, in both
                            ' coordinates, counts as on the route.
                            If Math.Abs(KTIM - Tn3) < 0.0000001 And Math.Abs(HTIM - SaiSo3D) < 0.0000001 Then
                                Tuyen = True
                                ' hEnt1 keeps a layer handle, not an entity. It is later passed as
                                ' a layer to the counting and walking calls.
                                hEnt1 = hLayer
                                Exit For
                            End If
                            ' Otherwise the direction from the segment start to the midpoint is
                            ' compared with the segment's own direction. Equal angles within 1e-7
                            ' mean the midpoint lies on the segment's ray. No length test is made
                            ' here, so a point past the segment end on the same ray also passes;
                            ' the chainage pass applies the length test.
                            dX = Tn3 - KTIM
                            dY = SaiSo3D - HTIM
                            a = alfa(dX, dY)
                            dX = Tn2 - KTIM
                            dY = Tn1 - HTIM
                            d = alfa(dX, dY)
                            If Math.Abs(a - d) < 0.0000001 Then
                                Tuyen = True
                                hEnt1 = hLayer
                                Exit For
                            End If
                        Next
                        ' After a match only the segment loop is left. The scan still goes on
                        ' through the remaining lines of the layer.
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)

                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                Loop
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        ' No line on any "_COC" layer met either test.
        If Tuyen = False Then
            MsgBox("Chưa có cọc trên tuyến, Hãy phát sinh cọc trên tuyến.", MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If


        Application.DoEvents()
        ' When neither FindKey nor FindSerial returns True, a route longer than 500 drawing units
        ' stops here after the notice and an optional registration dialog. Routes of 500 or less
        ' run in full.
        If FindKey() = False And FindSerial() = False Then
            If frmDrawing.Draw.PlineGetLength(EntPolyline) > 500 Then
                ProgressBar1.Visible = False
                MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbLf & vbCr & "Chiều dài tuyến không quá 500m." & vbLf & vbCr & vbLf & vbCr & "Xin vui lòng cắm khoá cứng hoặc" & vbLf & vbCr & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
                If (MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes) Then
                    frmDangky.ShowDialog()
                End If
                Exit Sub
            End If
        End If

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Progress during the chainage pass advances once per route segment, so the bar's maximum
        ' is the vertex count.
        ProgressBar1.Maximum = nVer

        lbTiendo.Text = "Cập nhật thuộc tính cọc"
        Application.DoEvents()
        ' HTen gets one slot more than the layer's entity count, with index 0 unused. Only line
        ' entities are stored, from index 1 up to Nstake.
        Dim HTen(frmDrawing.Draw.LayerCountEntities(hEnt1)) As Integer
        hEnt = frmDrawing.Draw.LayerGetFirstEntity(hEnt1)
        Nstake = 0
        Do While hEnt <> 0
            If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plLine Then
                Nstake = Nstake + 1
                ' HTen holds the stake line handles. A handle is replaced by -10000 once its stake
                ' is recorded, so no stake is placed twice.
                HTen(Nstake) = hEnt
            End If
            hEnt = frmDrawing.Draw.LayerGetNextEntity(hEnt1, hEnt)
        Loop

        ' sStake is the chainage at the current segment's start. Coc is filled from index 1,
        ' because nCoc is raised before each write and slot 0 stays unused.
        sStake = 0
        nCoc = 0
        tPoints = 0
        ReDim ViTri(0)
        ReDim Coc(0)
        ReDim diemcoc(0)
        ' In drawing-name mode, every text entity (type 5) on the chosen layer is stored in
        ' diemcoc, starting at index 0.
        If radBanve.Checked = True Then
            Dim LCoc As String = cboLayerEnt.Text
            hLayer = frmDrawing.Draw.GetFirstLayer()
            Do While hLayer <> 0
                If frmDrawing.Draw.LayerGetName(hLayer) = LCoc Then
                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                    Do While hEnt <> 0
                        If frmDrawing.Draw.EntityGetType(hEnt) = 5 Then
                            ' The array grows by one before each write at tPoints. Its upper bound
                            ' therefore stays one above the count, leaving one empty slot at the
                            ' end.
                            ReDim Preserve diemcoc(UBound(diemcoc) + 1)

                            ' DoEvents every 400 texts keeps the form responsive while a large
                            ' layer is read.
                            If tPoints Mod 400 = 0 Then
                                Application.DoEvents()
                            End If
                            diemcoc(tPoints).Ten = frmDrawing.Draw.TextGetText(hEnt)
                            ' Coordinates are stored swapped: X takes the text's Y and Y takes its
                            ' X. This matches the order used for every point in this method.
                            diemcoc(tPoints).X = frmDrawing.Draw.TextGetY(hEnt)
                            diemcoc(tPoints).Y = frmDrawing.Draw.TextGetX(hEnt)
                            tPoints = tPoints + 1
                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                        Else
                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                        End If
                    Loop
                End If
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            Loop
        End If

        ' Chainage pass. Each segment is tested against every stake not yet placed, and a stake's
        ' chainage is the segment's starting chainage plus its distance from the segment start.
        For i = 0 To nVer - 2
            ProgressBar1.Value = i
            KTIM = frmDrawing.Draw.PlineGetY(EntPolyline, i)
            HTIM = frmDrawing.Draw.PlineGetX(EntPolyline, i)
            Tn2 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
            Tn1 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)
            dX = Tn2 - KTIM
            dY = Tn1 - HTIM
            a = alfa(dX, dY)
            ' dDoan is the segment's plan length. It is added to sStake when the segment is done.
            dDoan = dY * dY + dX * dX
            dDoan = Math.Sqrt(dDoan)
            For j = 1 To Nstake
                ' Stakes already recorded carry -10000 and are skipped.
                If HTen(j) > 0 Then
                    ' The midpoint of the stake line is the stake's position. SaiSo3D holds its Y
                    ' and Tn3 its X.
                    SaiSo3D = (frmDrawing.Draw.LineGetY1(HTen(j)) + frmDrawing.Draw.LineGetY2(HTen(j))) / 2
                    Tn3 = (frmDrawing.Draw.LineGetX1(HTen(j)) + frmDrawing.Draw.LineGetX2(HTen(j))) / 2
                    dX = SaiSo3D - KTIM
                    dY = Tn3 - HTIM
                    S2 = dX * dX + dY * dY
                    ' The squared distance limit of 1e-9 means the midpoint lies within about
                    ' 3.2e-5 units of the segment start.
                    If S2 < 0.000000001 Then
                        ' Only the route's first vertex is recorded here, at chainage 0. A stake
                        ' on an interior vertex is skipped on this segment, because it was already
                        ' placed as the end of the previous segment by the equal-length branch
                        ' below.
                        If i = 0 Then
                            ReDim Preserve Coc(UBound(Coc) + 1)
                            nCoc = nCoc + 1
                            Coc(nCoc).hEnt = HTen(j)
                            Coc(nCoc).Scdon = sStake
                            ' Rad holds the angle at the stake, and Pi (180 degrees) stands for a
                            ' straight run. Names are either the combo prefix followed by "0+00"
                            ' or a name returned by TimTenCoc, searched within the txtRmax
                            ' distance.
                            Coc(nCoc).Rad = Pi
                            If radBanve.Checked = False Then
                                Coc(nCoc).Name = cboLayerEnt.Text & "0+00"
                            Else
                                Coc(nCoc).Name = TimTenCoc(SaiSo3D, Tn3, Val(txtRmax.Text))
                            End If
                            HTen(j) = -10000
                        End If
                        ' Moves straight on to the next stake, so the direction tests are not run
                        ' for a point at the segment start.
                        GoTo tt
                    End If

                    S2 = Math.Sqrt(S2)
                    b = alfa(dX, dY)

                    ' The stake must lie in the segment's direction within 1e-7 radians. Its
                    ' distance from the start then decides where it falls.
                    If Math.Abs(a - b) < 0.0000001 Then

                        ' A distance equal to the segment length within 1e-7 puts the stake on the
                        ' segment's end vertex.
                        If Math.Abs(S2 - dDoan) < 0.0000001 Then
                            If (i < nVer - 2) Then
                                ' For an interior vertex, d is the back direction of the current
                                ' segment. b is the direction to the following vertex measured
                                ' from d, wrapped into 0 to 2Pi. A straight continuation gives b =
                                ' a − (a + Pi) = −Pi, wrapped to Pi, so it matches the value used
                                ' for stakes between vertices. For a = 0 and a next direction of
                                ' Pi/2, b = Pi/2 − Pi, wrapped to 3Pi/2.
                                d = a + Pi
                                If d > Pi2 Then d = d - Pi2
                                Vmax = frmDrawing.Draw.PlineGetY(EntPolyline, i + 2)
                                Vmin = frmDrawing.Draw.PlineGetX(EntPolyline, i + 2)
                                dX = Vmax - Tn2
                                dY = Vmin - Tn1
                                b = alfa(dX, dY)
                                b = b - d
                                If b < 0 Then b = Pi2 - Math.Abs(b)
                                ReDim Preserve Coc(UBound(Coc) + 1)
                                nCoc = nCoc + 1
                                Coc(nCoc).hEnt = HTen(j)
                                Coc(nCoc).Scdon = sStake + S2
                                Coc(nCoc).Rad = b
                                If radBanve.Checked = False Then
                                    ' + binds tighter than &, so the vertex ending segment 0 is
                                    ' named "D1", the next "D2", and so on.
                                    Coc(nCoc).Name = "D" & i + 1
                                Else
                                    Coc(nCoc).Name = TimTenCoc(SaiSo3D, Tn3, Val(txtRmax.Text))
                                End If
                                HTen(j) = -10000

                            Else
                                ' On the last segment the end vertex is the route's end. It gets a
                                ' straight angle of Pi, since no further segment exists to measure
                                ' a turn.
                                ReDim Preserve Coc(UBound(Coc) + 1)
                                nCoc = nCoc + 1
                                Coc(nCoc).hEnt = HTen(j)
                                Coc(nCoc).Scdon = sStake + S2
                                Coc(nCoc).Rad = Pi
                                If radBanve.Checked = False Then
                                    ' The name splits the chainage into thousands and remainder.
                                    ' For Scdon = 1234.5, Scdon \ 1000 gives 1 and the remainder
                                    ' is 234.5, formatted with the txtDCX_TD pattern after the
                                    ' "+".
                                    Coc(nCoc).Name = cboLayerEnt.Text & Coc(nCoc).Scdon \ 1000 & "+" & Format((Coc(nCoc).Scdon / 1000 - Fix(Coc(nCoc).Scdon / 1000)) * 1000, txtDCX_TD.Text)
                                Else
                                    Coc(nCoc).Name = TimTenCoc(SaiSo3D, Tn3, CDbl(Val(txtRmax.Text)))
                                End If
                                HTen(j) = -10000
                            End If
                        Else
                            ' A stake strictly inside the segment is placed here. One on the same
                            ' ray but farther than dDoan is left for a later segment.
                            If S2 < dDoan Then
                                ReDim Preserve Coc(UBound(Coc) + 1)
                                nCoc = nCoc + 1
                                Coc(nCoc).hEnt = HTen(j)
                                Coc(nCoc).Scdon = sStake + S2
                                Coc(nCoc).Rad = Pi
                                If radBanve.Checked = False Then
                                    Coc(nCoc).Name = cboLayerEnt.Text & Coc(nCoc).Scdon \ 1000 & "+" & Format((Coc(nCoc).Scdon / 1000 - Fix(Coc(nCoc).Scdon / 1000)) * 1000, txtDCX_TD.Text)
                                Else
                                    Coc(nCoc).Name = TimTenCoc(SaiSo3D, Tn3, CDbl(Val(txtRmax.Text)))
                                End If
                                HTen(j) = -10000
                            End If

                        End If
                    End If

                End If
tt:
            Next
            ' For segments 100 and 50 long, a stake 20 units into the second one was given
            ' chainage 100 + 20 = 120.
            sStake = sStake + dDoan
        Next
        ' Releases the handle list now that every placed stake is in Coc.
        ReDim HTen(0)

        ProgressBar1.Visible = False
        ' Stakes are found segment by segment in layer order, so they are not yet in chainage
        ' order. A selection sort puts them ascending by Scdon. H is not swapped because it is
        ' filled only after the sort.
        For i = 1 To nCoc - 1
            jk = i
            For j = i + 1 To nCoc
                If Coc(j).Scdon < Coc(jk).Scdon Then jk = j
            Next
            TenCoc = Coc(jk).Name
            hEntPL = Coc(jk).hEnt
            dScdon = Coc(jk).Scdon
            RadTam = Coc(jk).Rad
            Coc(jk).Name = Coc(i).Name
            Coc(jk).hEnt = Coc(i).hEnt
            Coc(jk).Scdon = Coc(i).Scdon
            Coc(jk).Rad = Coc(i).Rad
            Coc(i).Name = TenCoc
            Coc(i).hEnt = hEntPL
            Coc(i).Scdon = dScdon
            Coc(i).Rad = RadTam
        Next i

        'Phần điền bảng TD và TN
        'phần điền bảng trắc dọc
        tuongDac = False
        ' Each grid is emptied and given one row per stake plus one. Stake i goes to row i − 1.
        BangTD.Clear()
        BangTD.RowCount = nCoc + 1

        DataSTrai.Clear()
        DataSTrai.RowCount = nCoc + 1
        DataHTrai.Clear()
        DataHTrai.RowCount = nCoc + 1
        DataMaTrai.Clear()
        DataMaTrai.RowCount = nCoc + 1
        DataMTTrai.Clear()
        DataMTTrai.RowCount = nCoc + 1
        DataSPhai.Clear()
        DataSPhai.RowCount = nCoc + 1
        DataHPhai.Clear()
        DataHPhai.RowCount = nCoc + 1
        DataMaPhai.Clear()
        DataMaPhai.RowCount = nCoc + 1
        DataMTPhai.Clear()
        DataMTPhai.RowCount = nCoc + 1

        OptTD_KCdon.Checked = True
        OptTN_KCdon.Checked = True
        sStake = 0
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = nCoc + 1
        lbTiendo.Text = "Cập nhật vào bảng TD"
        ' Shows the second tab page, where the long-section table is filled.
        SSTab1.SelectedTab = SSTab1.TabPages(1)
        Application.DoEvents()

        ' BD holds elevation points from index 1, with slot 0 unused. It is filled only on the
        ' first stake and reused for the rest.
        Dim BD(0) As Vertex
        lbTiendo.Text = "Cập nhật vào bảng TD"
        Application.DoEvents()
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = nCoc + 1

        ' Each row gets the stake name, its chainage, its elevation, then its angle in degrees,
        ' minutes and seconds in the second-to-last column and a formatted zero in the last.
        For i = 1 To nCoc
            ProgressBar1.Value = i

            BangTD.Rows(i - 1).HeaderCell.Value = CStr(i)
            BangTD.Rows(i - 1).Cells(0).Value = Coc(i).Name
            BangTD.Rows(i - 1).Cells(1).Value = Format(Coc(i).Scdon, txtDCX_TD.Text)

            ' The elevation comes from Hns at the stake midpoint, evaluated against TINdraw.
            If optTDtoTIN.Checked = True Then
                SaiSo3D = (frmDrawing.Draw.LineGetY1(Coc(i).hEnt) + frmDrawing.Draw.LineGetY2(Coc(i).hEnt)) / 2
                Tn3 = (frmDrawing.Draw.LineGetX1(Coc(i).hEnt) + frmDrawing.Draw.LineGetX2(Coc(i).hEnt)) / 2
                ' The TIN on the chosen layer is read into TINdraw only once, at the first stake.
                If i = 1 Then
                    ReadTINtoDraw(cboLayerBlockTD.Text)
                End If
                Coc(i).H = Hns(SaiSo3D, Tn3, TINdraw)
            End If

            ' Looks for the segment of the route polyline that holds the stake, then interpolates
            ' Z along it. For vertex Zs of 10 and 12, a length of 50 and a distance of 20, H = 10
            ' + 2·20/50 = 10.8.
            If optTDtoPline3D.Checked = True Then
                For j = 0 To nVer - 2
                    KTIM = frmDrawing.Draw.PlineGetY(EntPolyline, j)
                    HTIM = frmDrawing.Draw.PlineGetX(EntPolyline, j)

                    Tn2 = frmDrawing.Draw.PlineGetY(EntPolyline, j + 1)
                    Tn1 = frmDrawing.Draw.PlineGetX(EntPolyline, j + 1)
                    dX = Tn2 - KTIM
                    dY = Tn1 - HTIM
                    a = alfa(dX, dY)
                    dDoan = dY * dY + dX * dX
                    dDoan = Math.Sqrt(dDoan)

                    SaiSo3D = (frmDrawing.Draw.LineGetY1(Coc(i).hEnt) + frmDrawing.Draw.LineGetY2(Coc(i).hEnt)) / 2
                    Tn3 = (frmDrawing.Draw.LineGetX1(Coc(i).hEnt) + frmDrawing.Draw.LineGetX2(Coc(i).hEnt)) / 2

                    dX = SaiSo3D - KTIM
                    dY = Tn3 - HTIM
                    S2 = dX * dX + dY * dY

                    ' A squared distance under 1e-8, about 1e-4 units, takes the vertex Z
                    ' directly.
                    If S2 < 0.00000001 Then
                        Coc(i).H = frmDrawing.Draw.PlineGetZ(EntPolyline, j)
                        GoTo tt1
                    End If

                    S2 = Math.Sqrt(S2)
                    b = alfa(dX, dY)

                    If Math.Abs(a - b) < 0.0000001 Then
                        If S2 < dDoan Then
                            Coc(i).H = frmDrawing.Draw.PlineGetZ(EntPolyline, j)
                            Coc(i).H = Coc(i).H + (frmDrawing.Draw.PlineGetZ(EntPolyline, j + 1) - frmDrawing.Draw.PlineGetZ(EntPolyline, j)) * S2 / dDoan
                            GoTo tt1
                        End If
                    End If
                Next
' The last stake always gets the Z of the route's final vertex. A stake that matches no segment
' keeps the H it already had.
tt1:            If i = nCoc Then Coc(i).H = frmDrawing.Draw.PlineGetZ(EntPolyline, nVer - 1)
            End If

            ' Nearest-point mode reads the candidate points once, at the first stake, from the
            ' layer and entity kind chosen for the long section.
            If optTDtoNearest.Checked = True Then
                If i = 1 Then
                    ReDim BD(0)
                    tPoints = 0
                    Dim Layer As String = cboLayerBlockTD.Text
                    hLayer = frmDrawing.Draw.GetFirstLayer
                    Do While hLayer <> 0
                        If frmDrawing.Draw.LayerGetName(hLayer) = Layer Then
                            '''' đọc Thuộc tính ''''
                            ProgressBar1.Minimum = 0
                            ' The progress maximum is the layer's entity count plus points already
                            ' read, so it stays above tPoints while reading.
                            ProgressBar1.Maximum = frmDrawing.Draw.LayerCountEntities(hLayer) + tPoints
                            ' The combo text picks the entity kind. Texts give Z from their own Z
                            ' or from their string, points and blocks from their Z, and polylines
                            ' from every vertex.
                            Select Case cboEntTD.Text
                                Case "Chữ 3D (Text 3D)"
                                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                    Do While hEnt <> 0
                                        If frmDrawing.Draw.EntityGetType(hEnt) = 5 Then
                                            tPoints = tPoints + 1
                                            If UBound(BD) < tPoints Then
                                                ' BD grows 1000 slots at a time when tPoints reaches
                                                ' its upper bound, which avoids a resize for every
                                                ' point.
                                                ReDim Preserve BD(UBound(BD) + 1000)
                                            End If
                                            ProgressBar1.Value = tPoints
                                            If tPoints Mod 200 = 0 Then
                                                lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                Application.DoEvents()
                                            End If
                                            BD(tPoints).X = frmDrawing.Draw.TextGetY(hEnt)
                                            BD(tPoints).Y = frmDrawing.Draw.TextGetX(hEnt)
                                            BD(tPoints).Z = frmDrawing.Draw.TextGetZ(hEnt)

                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        Else
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        End If
                                    Loop
                                    ' Trims BD to exactly tPoints, with slot 0 still unused.
                                    ReDim Preserve BD(tPoints)

                                Case "Chữ 2D đọc Z từ chữ"
                                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                    Do While hEnt <> 0
                                        If frmDrawing.Draw.EntityGetType(hEnt) = 5 Then
                                            tPoints = tPoints + 1
                                            If UBound(BD) < tPoints Then
                                                ReDim Preserve BD(UBound(BD) + 1000)
                                            End If
                                            ProgressBar1.Value = tPoints
                                            If tPoints Mod 200 = 0 Then
                                                lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                Application.DoEvents()
                                            End If
                                            BD(tPoints).X = frmDrawing.Draw.TextGetY(hEnt)
                                            BD(tPoints).Y = frmDrawing.Draw.TextGetX(hEnt)
                                            ' Val reads the leading number of the text, so "12.5m"
                                            ' gives 12.5, and a text with no leading number gives
                                            ' 0.
                                            BD(tPoints).Z = Val(frmDrawing.Draw.TextGetText(hEnt))
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        Else
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        End If
                                    Loop
                                    ReDim Preserve BD(tPoints)

                                Case "Điểm 3D (Point 3D)"

                                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                    Do While hEnt <> 0
                                        ' Type 1 entities are read with the Point calls.
                                        If frmDrawing.Draw.EntityGetType(hEnt) = 1 Then
                                            tPoints = tPoints + 1
                                            If UBound(BD) < tPoints Then
                                                ReDim Preserve BD(UBound(BD) + 1000)
                                            End If
                                            ProgressBar1.Value = tPoints
                                            If tPoints Mod 200 = 0 Then
                                                lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                Application.DoEvents()
                                            End If
                                            BD(tPoints).X = frmDrawing.Draw.PointGetY(hEnt)
                                            BD(tPoints).Y = frmDrawing.Draw.PointGetX(hEnt)
                                            BD(tPoints).Z = frmDrawing.Draw.PointGetZ(hEnt)
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        Else
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        End If
                                    Loop
                                    ReDim Preserve BD(tPoints)

                                Case "Khối 3D (Block 3D)"
                                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                    Do While hEnt <> 0
                                        ' Type 6 entities are read by their block base point.
                                        If frmDrawing.Draw.EntityGetType(hEnt) = 6 Then
                                            tPoints = tPoints + 1
                                            If UBound(BD) < tPoints Then
                                                ReDim Preserve BD(UBound(BD) + 1000)
                                            End If
                                            ProgressBar1.Value = tPoints
                                            If tPoints Mod 200 = 0 Then
                                                lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                Application.DoEvents()
                                            End If
                                            BD(tPoints).X = frmDrawing.Draw.BlockGetBaseY(hEnt)
                                            BD(tPoints).Y = frmDrawing.Draw.BlockGetBaseX(hEnt)
                                            BD(tPoints).Z = frmDrawing.Draw.BlockGetBaseZ(hEnt)
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        Else
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        End If
                                    Loop
                                    ReDim Preserve BD(tPoints)

                                Case "Đường thẳng 3D"
                                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                    Do While hEnt <> 0
                                        ' Every vertex of each polyline becomes a point. No trim
                                        ' follows this case, so BD may keep unused slots; the
                                        ' search below reads only up to tPoints.
                                        If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                                            ProgressBar1.Value = ProgressBar1.Value + 1
                                            ii = -1
                                            ' The loop tests its condition at the end, so vertex 0
                                            ' is always read and ii runs from 0 to the last vertex
                                            ' index.
                                            Do
                                                ii = ii + 1
                                                tPoints = tPoints + 1
                                                If UBound(BD) < tPoints Then
                                                    ReDim Preserve BD(UBound(BD) + 1000)
                                                End If
                                                If tPoints Mod 200 = 0 Then
                                                    lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                    Application.DoEvents()
                                                End If
                                                BD(tPoints).X = frmDrawing.Draw.PlineGetY(hEnt, ii)
                                                BD(tPoints).Y = frmDrawing.Draw.PlineGetX(hEnt, ii)
                                                BD(tPoints).Z = frmDrawing.Draw.PlineGetZ(hEnt, ii)
                                            Loop While ii < frmDrawing.Draw.PlineGetNumVers(hEnt) - 1

                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        Else
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        End If
                                    Loop

                            End Select
                        End If
                        hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
                    Loop

                    ' Resets the bar to count stakes again after the point reading.
                    ProgressBar1.Maximum = nCoc

                End If

                ' txtRmax is a search radius, compared squared so no square root is needed. With a
                ' radius of 5 the limit is 25. Points at squared distances 16, then 9, each
                ' replace H and lower the limit, so the closest point's Z wins. With no point
                ' inside the radius, H is left unchanged.
                Dim dHMin As Double = Val(txtRmax.Text)
                dHMin = dHMin * dHMin

                SaiSo3D = (frmDrawing.Draw.LineGetY1(Coc(i).hEnt) + frmDrawing.Draw.LineGetY2(Coc(i).hEnt)) / 2
                Tn3 = (frmDrawing.Draw.LineGetX1(Coc(i).hEnt) + frmDrawing.Draw.LineGetX2(Coc(i).hEnt)) / 2

                For j = 1 To tPoints
                    dX = SaiSo3D - BD(j).X
                    dY = Tn3 - BD(j).Y
                    dDoan = dX * dX + dY * dY
                    If dDoan < dHMin Then
                        Coc(i).H = BD(j).Z
                        dHMin = dDoan
                    End If
                Next
            End If

            ' H is written with the same format pattern as the chainage.
            BangTD.Rows(i - 1).Cells(2).Value = Format(Coc(i).H, txtDCX_TD.Text)
            ' Converts Rad to degrees, then splits off whole degrees, minutes and rounded seconds.
            ' For Pi this gives 180 00 00. For 1 radian (57.29578 degrees) it gives 57, 17 and
            ' 44.8, rounded to 45.
            KTIM = Coc(i).Rad * 180 / Pi
            a = Fix(KTIM)
            b = Fix((KTIM - a) * 60)
            d = ((KTIM - a) * 60 - b) * 60
            d = Math.Round(d, MidpointRounding.AwayFromZero)
            ' Rounding can make seconds reach 60. The carries move the excess into minutes and
            ' degrees, and a full 360 becomes 0.
            If d >= 60 Then d -= 60 : b += 1
            If b >= 60 Then b -= 60 : a += 1
            If a >= 360 Then a -= 360

            ' The angle text goes into the second-to-last column. Minutes and seconds are padded
            ' to two digits.
            BangTD.Rows(i - 1).Cells(BangTD.ColumnCount - 2).Value = CStr(a) & " " & Format(b, "00") & " " & Format(d, "00")
            BangTD.Rows(i - 1).Cells(BangTD.ColumnCount - 1).Value = Format(0, txtDCX_TD.Text)


        Next
        ProgressBar1.Visible = False

        'Bảng trắc ngang
        ReDim lstLine3D(1001)
        Dim kc As Double
        ' kc, read from the same txtRmax box as the search radius, is the minimum distance from
        ' the stake midpoint for a cross-section point. Dmax is the half-width of the section, and
        ' Hmax is the largest perpendicular offset accepted in nearest-point mode.
        kc = Val(txtRmax.Text)
        Hmax = Val(txtHmax.Text)
        Dmax = Val(txtDmax.Text)

        ' In TIN mode nLine takes the count returned by ReadTINtoMem. Otherwise it keeps its
        ' starting value of 0 until the 3D lines are read.
        If optTNtoTIN.Checked = True Then nLine = ReadTINtoMem()

        ProgressBar1.Visible = True
        lbTiendo.Text = "Cập nhật vào bảng TN"
        Application.DoEvents()

        lbTiendo.Text = "Cập nhật vào bảng TN"
        Application.DoEvents()
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = nCoc

        ' The left and right distance and elevation arrays are rebuilt for each stake and filled
        ' from index 1. nt and np count their entries.
        Dim hDTrai(0) As Double
        Dim hDPhai(0) As Double
        Dim hCTrai(0) As Double
        Dim hCPhai(0) As Double
        For i = 1 To nCoc
            ReDim hDTrai(0)
            ReDim hDPhai(0)
            ReDim hCTrai(0)
            ReDim hCPhai(0)
            ProgressBar1.Value = i
            ' The TIN option crosses the chosen model's edges, read above, as the 3D option crosses
            ' the drawing's lines.
            If optTNtoEnt3D.Checked = True Or optTNtoTIN.Checked = True Then
                ' The 3D lines are collected only once, at the first stake, and reused for every
                ' later stake.
                If i = 1 And optTNtoEnt3D.Checked = True Then
                    hLayer = frmDrawing.Draw.GetFirstLayer()
                    Do While hLayer <> 0
                        ' Only visible layers contribute lines.
                        If frmDrawing.Draw.LayerGetVisible(hLayer) = 1 Then
                            hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                            Do While hEnt <> 0
                                Select Case frmDrawing.Draw.EntityGetType(hEnt)
                                    Case dpType.plLine
                                        ' lstLine3D starts with an upper bound of 1001 and gains
                                        ' 1000 slots whenever nLine is a multiple of 1000,
                                        ' beginning at 0. Its capacity therefore always stays
                                        ' ahead of the next index written.
                                        If nLine Mod 1000 = 0 Then
                                            ReDim Preserve lstLine3D(UBound(lstLine3D) + 1000)
                                            Application.DoEvents()
                                        End If
                                        ' Lines on the layer named from cboTuyen with "_COC"
                                        ' appended are left out, so stake markers on that layer do
                                        ' not cross the section.
                                        If frmDrawing.Draw.LayerGetName(hLayer) <> cboTuyen.Text & "_COC" Then
                                            nLine = nLine + 1
                                            lstLine3D(nLine).x1 = frmDrawing.Draw.LineGetY1(hEnt)
                                            lstLine3D(nLine).y1 = frmDrawing.Draw.LineGetX1(hEnt)
                                            lstLine3D(nLine).z1 = frmDrawing.Draw.LineGetZ1(hEnt)
                                            lstLine3D(nLine).x2 = frmDrawing.Draw.LineGetY2(hEnt)
                                            lstLine3D(nLine).y2 = frmDrawing.Draw.LineGetX2(hEnt)
                                            lstLine3D(nLine).z2 = frmDrawing.Draw.LineGetZ2(hEnt)
                                            lstLine3D(nLine).Code = frmDrawing.Draw.LayerGetName(hLayer)
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        Else
                                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                        End If

                                    Case dpType.plPolyLine
                                        ' Each polyline segment is stored as its own line, with
                                        ' the layer name kept as its code.
                                        For j = 0 To frmDrawing.Draw.PlineGetNumVers(hEnt) - 2
                                            If nLine Mod 1000 = 0 Then
                                                ReDim Preserve lstLine3D(UBound(lstLine3D) + 1000)
                                                Application.DoEvents()
                                            End If
                                            nLine = nLine + 1
                                            lstLine3D(nLine).x1 = frmDrawing.Draw.PlineGetY(hEnt, j)
                                            lstLine3D(nLine).y1 = frmDrawing.Draw.PlineGetX(hEnt, j)
                                            lstLine3D(nLine).z1 = frmDrawing.Draw.PlineGetZ(hEnt, j)
                                            lstLine3D(nLine).x2 = frmDrawing.Draw.PlineGetY(hEnt, j + 1)
                                            lstLine3D(nLine).y2 = frmDrawing.Draw.PlineGetX(hEnt, j + 1)
                                            lstLine3D(nLine).z2 = frmDrawing.Draw.PlineGetZ(hEnt, j + 1)
                                            lstLine3D(nLine).Code = frmDrawing.Draw.LayerGetName(hLayer)
                                        Next
                                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)

                                    Case Else
                                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                End Select
                            Loop
                        End If
                        hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
                    Loop
                End If

                ' The section line runs along the stake line through its midpoint. b is the stake
                ' line's direction from its first end to its second.
                HTIM = frmDrawing.Draw.LineGetX1(Coc(i).hEnt)
                KTIM = frmDrawing.Draw.LineGetY1(Coc(i).hEnt)
                Tn1 = frmDrawing.Draw.LineGetX2(Coc(i).hEnt)
                Tn2 = frmDrawing.Draw.LineGetY2(Coc(i).hEnt)

                SaiSo3D = (KTIM + Tn2) / 2
                Tn3 = (HTIM + Tn1) / 2
                dX = Tn2 - KTIM
                dY = Tn1 - HTIM
                b = alfa(dX, dY)

                ' The section ends lie Dmax from the midpoint in each direction along b. With Dmax
                ' = 20 the section is 40 units long and centred on the stake.
                KTIM = SaiSo3D + Dmax * Math.Cos(b + Pi)
                HTIM = Tn3 + Dmax * Math.Sin(b + Pi)

                Tn2 = SaiSo3D + Dmax * Math.Cos(b)
                Tn1 = Tn3 + Dmax * Math.Sin(b)

                nt = 0
                np = 0

                For j = 1 To nLine
                    Dim x11, y11, z11, x21, y21, z21, A1, B1, C1, A2, B2, C2, D2, XGiao, YGiao As Double
                    x11 = lstLine3D(j).x1 : y11 = lstLine3D(j).y1 : z11 = lstLine3D(j).z1
                    x21 = lstLine3D(j).x2 : y21 = lstLine3D(j).y2 : z21 = lstLine3D(j).z2

                    ' For each line that Intersect reports as crossing the section, both lines are
                    ' written as A·x + B·y = C and solved by Cramer's rule. D2 is the determinant
                    ' of that system.
                    If Intersect(KTIM, HTIM, Tn2, Tn1, x11, y11, x21, y21) = True Then
                        A1 = HTIM - Tn1
                        B1 = Tn2 - KTIM
                        C1 = A1 * KTIM + B1 * HTIM
                        A2 = y11 - y21
                        B2 = x21 - x11
                        C2 = A2 * x11 + B2 * y11
                        D2 = A1 * B2 - A2 * B1
                        ' A determinant near zero means the lines are parallel, and no single
                        ' crossing point exists.
                        If Math.Abs(D2) > 0.0000001 Then
                            XGiao = (C1 * B2 - C2 * B1) / D2
                            YGiao = (A1 * C2 - A2 * C1) / D2
                            dX = SaiSo3D - XGiao
                            dY = Tn3 - YGiao
                            dDoan = dX * dX + dY * dY
                            dDoan = Math.Sqrt(dDoan)

                            ' Crossings within kc of the midpoint are ignored.
                            If dDoan > kc Then
                                a = alfa(dX, dY)
                                ' a is the direction from the crossing back to the midpoint,
                                ' compared with b. It matches b when the crossing lies toward the
                                ' stake line's first end, and those crossings go to the left list.
                                If a > b Then
                                    a = a - b
                                Else
                                    a = b - a

                                End If
                                ' The left side accepts a direction difference up to 0.01 radians.
                                ' The right side below requires Pi within 1e-7.
                                If Math.Abs(a) < 0.01 Then
                                    ReDim Preserve hDTrai(UBound(hDTrai) + 1)
                                    ReDim Preserve hCTrai(UBound(hCTrai) + 1)
                                    nt = nt + 1
                                    hDTrai(nt) = dDoan
                                    ' The crossing's Z is interpolated along the crossed line, by
                                    ' its first coordinate when that varies and otherwise by its
                                    ' second. With Z going from 100 to 104 over x from 0 to 10, a
                                    ' crossing at x = 2.5 gets 101.
                                    If B2 <> 0 Then
                                        hCTrai(nt) = z11 + (XGiao - x11) * (z21 - z11) / (x21 - x11)
                                    ElseIf A2 <> 0 Then
                                        hCTrai(nt) = z11 + (YGiao - y11) * (z21 - z11) / (y21 - y11)
                                    End If
                                    ' Jumps to the next line, so a crossing already taken for the
                                    ' left side is not tested for the right side.
                                    GoTo tt3
                                End If


                                ' A difference of Pi means the crossing lies toward the stake
                                ' line's second end, and it goes to the right list.
                                If Math.Abs(a - Pi) < 0.0000001 Then
                                    ReDim Preserve hDPhai(UBound(hDPhai) + 1)
                                    ReDim Preserve hCPhai(UBound(hCPhai) + 1)
                                    np = np + 1
                                    hDPhai(np) = dDoan
                                    If B2 <> 0 Then
                                        hCPhai(np) = z11 + (XGiao - x11) * (z21 - z11) / (x21 - x11)
                                    ElseIf A2 <> 0 Then
                                        hCPhai(np) = z11 + (YGiao - y11) * (z21 - z11) / (y21 - y11)
                                    End If
                                End If

                            End If
                        End If
                    End If
tt3:            Next
            End If

            ' Nearest-point mode for cross sections uses the points in BD around each stake.
            If optTNtoNearest.Checked = True Then
                If i = 1 Then
                    Dim LBD As Boolean
                    ' Points are read again when the long section was not taken from nearest
                    ' points or its layer or entity kind differs from the cross-section one.
                    ' Otherwise the BD filled in the long-section pass is reused.
                    If cboLayerBlockTD.Text <> cboLayerBlockTN.Text Or cboEntTD.Text <> cboEntTN.Text Or optTDtoNearest.Checked = False Then
                        LBD = True
                    End If
                    If LBD = True Then
                        ' Reads the points again in the same way as the long-section pass, but
                        ' from the cross-section layer and entity kind.
                        ReDim BD(0)
                        tPoints = 0
                        Dim Layer As String = cboLayerBlockTN.Text
                        hLayer = frmDrawing.Draw.GetFirstLayer
                        Do While hLayer <> 0
                            If frmDrawing.Draw.LayerGetName(hLayer) = Layer Then
                                '''' đọc Thuộc tính ''''
                                ProgressBar1.Minimum = 0
                                ProgressBar1.Maximum = frmDrawing.Draw.LayerCountEntities(hLayer) + tPoints
                                Select Case cboEntTN.Text
                                    Case "Chữ 3D (Text 3D)"
                                        hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                        Do While hEnt <> 0
                                            If frmDrawing.Draw.EntityGetType(hEnt) = 5 Then
                                                tPoints = tPoints + 1
                                                If UBound(BD) < tPoints Then
                                                    ReDim Preserve BD(UBound(BD) + 1000)
                                                End If
                                                ProgressBar1.Value = tPoints
                                                If tPoints Mod 200 = 0 Then
                                                    lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                    Application.DoEvents()
                                                End If
                                                BD(tPoints).X = frmDrawing.Draw.TextGetY(hEnt)
                                                BD(tPoints).Y = frmDrawing.Draw.TextGetX(hEnt)
                                                BD(tPoints).Z = frmDrawing.Draw.TextGetZ(hEnt)

                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            Else
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            End If
                                        Loop
                                        ReDim Preserve BD(tPoints)

                                    Case "Chữ 2D đọc Z từ chữ"
                                        hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                        Do While hEnt <> 0
                                            If frmDrawing.Draw.EntityGetType(hEnt) = 5 Then
                                                tPoints = tPoints + 1
                                                If UBound(BD) < tPoints Then
                                                    ReDim Preserve BD(UBound(BD) + 1000)
                                                End If
                                                ProgressBar1.Value = tPoints
                                                If tPoints Mod 200 = 0 Then
                                                    lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                    Application.DoEvents()
                                                End If
                                                BD(tPoints).X = frmDrawing.Draw.TextGetY(hEnt)
                                                BD(tPoints).Y = frmDrawing.Draw.TextGetX(hEnt)
                                                BD(tPoints).Z = Val(frmDrawing.Draw.TextGetText(hEnt))
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            Else
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            End If
                                        Loop
                                        ReDim Preserve BD(tPoints)

                                    Case "Điểm 3D (Point 3D)"

                                        hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                        Do While hEnt <> 0
                                            If frmDrawing.Draw.EntityGetType(hEnt) = 1 Then
                                                tPoints = tPoints + 1
                                                If UBound(BD) < tPoints Then
                                                    ReDim Preserve BD(UBound(BD) + 1000)
                                                End If
                                                ProgressBar1.Value = tPoints
                                                If tPoints Mod 200 = 0 Then
                                                    lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                    Application.DoEvents()
                                                End If
                                                BD(tPoints).X = frmDrawing.Draw.PointGetY(hEnt)
                                                BD(tPoints).Y = frmDrawing.Draw.PointGetX(hEnt)
                                                BD(tPoints).Z = frmDrawing.Draw.PointGetZ(hEnt)
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            Else
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            End If
                                        Loop
                                        ReDim Preserve BD(tPoints)

                                    Case "Khối 3D (Block 3D)"
                                        hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                        Do While hEnt <> 0
                                            If frmDrawing.Draw.EntityGetType(hEnt) = 6 Then
                                                tPoints = tPoints + 1
                                                If UBound(BD) < tPoints Then
                                                    ReDim Preserve BD(UBound(BD) + 1000)
                                                End If
                                                ProgressBar1.Value = tPoints
                                                If tPoints Mod 200 = 0 Then
                                                    lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                    Application.DoEvents()
                                                End If
                                                BD(tPoints).X = frmDrawing.Draw.BlockGetBaseY(hEnt)
                                                BD(tPoints).Y = frmDrawing.Draw.BlockGetBaseX(hEnt)
                                                BD(tPoints).Z = frmDrawing.Draw.BlockGetBaseZ(hEnt)

                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            Else
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            End If
                                        Loop
                                        ReDim Preserve BD(tPoints)

                                    Case "Đường thẳng 3D"
                                        hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                                        Do While hEnt <> 0
                                            If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                                                ProgressBar1.Value = ProgressBar1.Value + 1
                                                ii = -1
                                                Do
                                                    ii = ii + 1
                                                    tPoints = tPoints + 1
                                                    If UBound(BD) < tPoints Then
                                                        ReDim Preserve BD(UBound(BD) + 1000)
                                                    End If
                                                    If tPoints Mod 200 = 0 Then
                                                        lbTiendo.Text = "Số điểm đang đọc: " & tPoints
                                                        Application.DoEvents()
                                                    End If
                                                    BD(tPoints).X = frmDrawing.Draw.PlineGetY(hEnt, ii)
                                                    BD(tPoints).Y = frmDrawing.Draw.PlineGetX(hEnt, ii)
                                                    BD(tPoints).Z = frmDrawing.Draw.PlineGetZ(hEnt, ii)
                                                Loop While ii < frmDrawing.Draw.PlineGetNumVers(hEnt) - 1
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            Else
                                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                            End If
                                        Loop

                                End Select
                            End If
                            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
                        Loop
                        ' Resets the bar to count stakes after the point reading.
                        ProgressBar1.Maximum = nCoc
                    End If
                End If

                ' Recomputes the stake midpoint and the direction b of the stake line, as in the
                ' crossing mode.
                HTIM = frmDrawing.Draw.LineGetX1(Coc(i).hEnt)
                KTIM = frmDrawing.Draw.LineGetY1(Coc(i).hEnt)
                Tn1 = frmDrawing.Draw.LineGetX2(Coc(i).hEnt)
                Tn2 = frmDrawing.Draw.LineGetY2(Coc(i).hEnt)

                SaiSo3D = (KTIM + Tn2) / 2
                Tn3 = (HTIM + Tn1) / 2
                dX = Tn2 - KTIM
                dY = Tn1 - HTIM
                b = alfa(dX, dY)

                nt = 0
                np = 0
                ' Only points farther than kc and nearer than Dmax are considered. a is the
                ' direction from the point to the midpoint minus b, wrapped into 0 to 2Pi.
                For j = 1 To mdTopo.tPoints
                    dX = SaiSo3D - BD(j).X
                    dY = Tn3 - BD(j).Y
                    dDoan = Math.Sqrt(dX * dX + dY * dY)
                    If dDoan > kc And dDoan < Dmax Then
                        a = alfa(dX, dY)
                        a = a - b
                        If a < 0 Then a = Pi2 - Math.Abs(a)
                        ' A point whose a is under Pi/2, or above 3Pi/2, lies toward the stake
                        ' line's first end and goes to the left list. Angles above 3Pi/2 are
                        ' folded to 2Pi − a. Points at exactly Pi/2 or 3Pi/2 go to neither side.
                        If (a >= 0 And a < Pi / 2) Or (a > 3 * Pi / 2 And a < Pi2) Then
                            If a > 3 * Pi / 2 And a < Pi2 Then
                                a = Pi2 - a
                            End If
                            ' S2 is the point's perpendicular distance from the stake line, and
                            ' the stored distance is its projection along the line. For dDoan = 10
                            ' and a = 0.3, S2 is about 2.96 and the distance about 9.55, so the
                            ' point is kept when Hmax exceeds 2.96.
                            S2 = dDoan * Math.Sin(a)
                            If S2 < Hmax Then
                                ReDim Preserve hDTrai(UBound(hDTrai) + 1)
                                ReDim Preserve hCTrai(UBound(hCTrai) + 1)
                                nt = nt + 1
                                hDTrai(nt) = dDoan * Math.Cos(a)
                                hCTrai(nt) = BD(j).Z
                            End If
                        End If
                        ' Points between Pi/2 and 3Pi/2 lie toward the second end. Their angle
                        ' from the line is |Pi − a|, and they are projected the same way into the
                        ' right list.
                        If a > Pi / 2 And a < 3 * Pi / 2 Then
                            a = Pi - a
                            If a < 0 Then a = Math.Abs(a)
                            S2 = dDoan * Math.Sin(a)
                            If S2 < Hmax Then

                                ReDim Preserve hDPhai(UBound(hDPhai) + 1)
                                ReDim Preserve hCPhai(UBound(hCPhai) + 1)

                                np = np + 1
                                hDPhai(np) = dDoan * Math.Cos(a)
                                hCPhai(np) = BD(j).Z
                            End If
                        End If
                    End If
                Next
            End If

            'Sắp xếp bảng trái theo thứ tự tăng dần theo D

            For ii = 1 To nt - 1
                ' Selection sort. jj ends on the smallest remaining distance, which is swapped
                ' into place together with its elevation so each pair stays matched.
                jj = ii
                For j = ii + 1 To nt
                    If hDTrai(j) < hDTrai(jj) Then jj = j
                Next

                dTam = hDTrai(jj)
                zTam = hCTrai(jj)
                hDTrai(jj) = hDTrai(ii)
                hCTrai(jj) = hCTrai(ii)

                hDTrai(ii) = dTam
                hCTrai(ii) = zTam
            Next

            'phần cuối sắp xếp bảng phải theo thứ tự tăng dần theo D
            For ii = 1 To np - 1
                ' Same selection sort for the right side, by distance with the elevation moved
                ' alongside.
                jj = ii
                For j = ii + 1 To np
                    If hDPhai(j) < hDPhai(jj) Then jj = j
                Next

                dTam = hDPhai(jj)
                zTam = hCPhai(jj)
                hDPhai(jj) = hDPhai(ii)
                hCPhai(jj) = hCPhai(ii)

                hDPhai(ii) = dTam
                hCPhai(ii) = zTam
            Next

            'phần cuối là điền bảng trắc ngang
            For ii = 1 To nt
                ' The grids only ever widen, to one more than the largest count seen so far. All
                ' four left grids are kept the same width. Stakes with fewer points leave their
                ' later cells empty.
                If DataSTrai.ColumnCount - 1 < nt Then
                    DataSTrai.ColumnCount = nt + 1
                    DataHTrai.ColumnCount = nt + 1
                    DataMaTrai.ColumnCount = nt + 1
                    DataMTTrai.ColumnCount = nt + 1
                End If
                ' Stake i fills row i − 1, and its ii-th point fills column ii − 1, with distance
                ' and elevation in matching cells of the two grids.
                DataSTrai.Rows(i - 1).Cells(ii - 1).Value = Format(hDTrai(ii), txtDCX_TN.Text)
                DataHTrai.Rows(i - 1).Cells(ii - 1).Value = Format(hCTrai(ii), txtDCX_TN.Text)
            Next
            For ii = 1 To np
                If DataSPhai.ColumnCount - 1 < np Then
                    DataSPhai.ColumnCount = np + 1
                    DataHPhai.ColumnCount = np + 1
                    DataMaPhai.ColumnCount = np + 1
                    DataMTPhai.ColumnCount = np + 1
                End If
                DataSPhai.Rows(i - 1).Cells(ii - 1).Value = Format(hDPhai(ii), txtDCX_TN.Text)
                DataHPhai.Rows(i - 1).Cells(ii - 1).Value = Format(hCPhai(ii), txtDCX_TN.Text)
            Next

        Next

        ' Hides the progress display and clears its label once every stake has been processed.
        ProgressBar1.Visible = False
        lbTiendo.Text = ""
        ' Redraws the drawing view after the long scan.
        frmDrawing.Draw.Update()

    End Sub


End Class
