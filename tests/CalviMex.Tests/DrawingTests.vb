' frmDrawing on the VeCAD stand-in and the forms that draw into it. Each test runs a job
' through its form and reads the entities back through frmDrawing.Draw.
Imports CalviMex

Public Class DrawingTests

    Private Const Dir = "drawing-tests"

    ''' <summary>frmDrawing opened from frmDocument's menu, with an empty drawing.</summary>
    Private Function Drw() As frmDrawing
        Doc().mnuDrawing.PerformClick()
        Pump()
        Dim f = CalviMex.My.MyProject.Forms.frmDrawing
        f.Draw.FileNew()
        ' The picked polyline (a route, a TIN boundary) is the program's shared state: none in a new drawing.
        LENH = 0 : EntPolyline = 0
        Return f
    End Function

    ''' <summary>Closes frmDrawing without its "save the drawing?" question.</summary>
    Private Sub CloseDrw(ByVal f As frmDrawing)
        f.GetType().GetField("DRAW_CHANGE", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, False)
        Done(f)
    End Sub

    ''' <summary>Entities (handles) on a layer of the drawing (Nothing: on every layer).</summary>
    Private Function Ents(ByVal layer As String, Optional ByVal type As Integer = 0) As List(Of Integer)
        Dim d = CalviMex.My.MyProject.Forms.frmDrawing.Draw
        Dim r As New List(Of Integer)
        Dim l = d.GetFirstLayer()
        Do While l <> 0
            If layer Is Nothing OrElse d.LayerGetName(l) = layer Then
                Dim e = d.LayerGetFirstEntity(l)
                Do While e <> 0
                    If type = 0 OrElse d.EntityGetType(e) = type Then r.Add(e)
                    e = d.LayerGetNextEntity(l, e)
                Loop
            End If
            l = d.GetNextLayer(l)
        Loop
        Return r
    End Function

    Private Function Texts(ByVal layer As String) As List(Of String)
        Dim d = CalviMex.My.MyProject.Forms.frmDrawing.Draw
        Return Ents(layer, 5).Select(Function(e) d.TextGetText(e)).ToList()
    End Function

    ''' <summary>A left click of the user at drawing point (x, y), as the stand-in takes it.</summary>
    Private Sub ClickAt(ByVal x As Double, ByVal y As Double)
        Dim d = CalviMex.My.MyProject.Forms.frmDrawing.Draw
        Dim eng = d.GetType().GetField("d", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
        eng.GetType().GetMethod("Click").Invoke(eng, New Object() {x, y})
        Pump()
    End Sub

    ''' <summary>Height texts (x, y, z triples; four points by default) on a layer (2D text holding Z) and a TIN built from them by frmTIN.</summary>
    Private Sub BuildTin(ByVal f As frmDrawing, Optional ByVal layer As String = "Cao", Optional ByVal dz As Double = 0, Optional ByVal p() As Double = Nothing)
        f.Draw.AddLayer(layer, 3, 1, -1)
        p = If(p, {0.0, 0, 10, 10, 0, 11, 12, 10, 12, 0, 8, 13})
        For i = 0 To p.Length - 1 Step 3
            f.Draw.AddText2((p(i + 2) + dz).ToString(Globalization.CultureInfo.InvariantCulture), p(i), p(i + 1), 0, 0, 1, 1, 0, 1)
        Next
        f.mnuTaoLuoiTamGiac.PerformClick()
        Pump()
        Dim t = CalviMex.My.MyProject.Forms.frmTIN
        t.cboLop.Text = layer
        t.cboKieuDT.Text = "Chữ 2D đọc Z từ chữ"
        t.CmdDocXYH.PerformClick()
        CloseDialogs(Sub() t.btMakeTriangle.PerformClick())
        Pump()
    End Sub

    <Fact>
    Public Sub ColourPickerSwatchGivesItsOwnNumberAndColour()
        ' Swatches whose numbers share digits: each click sets its own number and shows its own colour.
        Using f As New frmChonmau
            For Each n In {19, 119, 99, 199, 24, 224, 26, 226, 251}
                Dim m As Label = Ctl(f, "M" & n)
                GetType(Label).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {EventArgs.Empty})
                Assert.Equal(CStr(n), f.txtmauchon.Text)
                Assert.Equal(m.BackColor, f.lbmauchon.BackColor)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub WindowOpensMenusReachDrawAndFlattenSetsZ0()
        Dim f = Drw()
        Assert.True(f.Visible)
        ' Drafting, zoom and layer items only forward their command code: none may fail.
        Dim dialogs = CloseDialogs(Sub()
                                       f.mnuZoomE.PerformClick() : f.mnuZoomIn.PerformClick() : f.mnuArc3Points.PerformClick()
                                       f.mnuLinear.PerformClick() : f.mnuViewTop.PerformClick() : f.mnuSelPoint.PerformClick()
                                       f.mnuColor.PerformClick()
                                   End Sub)
        Assert.Empty(dialogs)
        ' The line command makes a line from two clicks; the status bar shows survey X from drawing Y.
        f.tbDraw_Line.PerformClick()
        ClickAt(1, 2) : ClickAt(5, 7)
        f.Draw.Execute(911)
        Dim ln = Ents("0", 2).Single()
        Assert.Equal(New Double() {1, 2, 5, 7}, {f.Draw.LineGetX1(ln), f.Draw.LineGetY1(ln), f.Draw.LineGetX2(ln), f.Draw.LineGetY2(ln)})
        Dim onMove = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onMove.Invoke(f.Draw, New Object() {New MouseEventArgs(MouseButtons.None, 0, f.Draw.Width \ 2, f.Draw.Height \ 2, 0)})
        Assert.StartsWith("X= ", f.ToolStripStatus.Text)
        ' Flatten to 2D.
        Dim pt = f.Draw.AddPoint(1, 1, 5), tx = f.Draw.AddText2("A", 2, 2, 7, 0, 1, 1, 0, 1), l3 = f.Draw.AddLine(0, 0, 1, 3, 3, 2)
        f.Draw.ClearVertices() : f.Draw.AddVertex(0, 0, 3) : f.Draw.AddVertex(4, 0, 4) : Dim pl = f.Draw.AddPolyline(0, 0)
        f.mnuConvert2D.PerformClick()
        Assert.Equal(New Double() {0, 0, 0, 0, 0, 0, 1, 1}, {f.Draw.PointGetZ(pt), f.Draw.TextGetZ(tx), f.Draw.LineGetZ1(l3), f.Draw.LineGetZ2(l3),
                     f.Draw.PlineGetZ(pl, 0), f.Draw.PlineGetZ(pl, 1), f.Draw.PointGetX(pt), f.Draw.PointGetY(pt)})
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub XyhFileAndTapdiemFormGiveTheSurfacePointSet()
        Dim f = Drw()
        Dim xyh = TempFile(Dir, "diem.xyh", "1 100.0 200.0 10.0", "2 150.0 200.0 11.0", "3 125.0 250.0 12.0", "4 175.0 260.0 10.5")
        TypeIn(xyh, Sub() f.mnuDocToaDoTuTep.PerformClick())
        ' Name column dropped: fields 1..3 are X Y Z.
        Assert.Equal(4, tPoints)
        Assert.Equal({175.0, 260.0, 10.5}, {dinh(4).X, dinh(4).Y, dinh(4).Z})
        ' frmTapdiem takes points, texts and blocks of the chosen layer, drawing Y into X.
        f.Draw.AddLayer("Diem", 2, 1, -1)
        f.Draw.AddPoint(5, 6, 7) : f.Draw.AddText2("x", 8, 9, 10, 0, 1, 1, 0, 1) : f.Draw.AddPoint(1, 2, 3)
        f.mnuTapdiem.PerformClick() : Pump()
        Dim t = CalviMex.My.MyProject.Forms.frmTapdiem
        Assert.Contains("Diem", t.cboLop.Items.Cast(Of String)())
        t.cboLop.Text = "Diem"
        Assert.Empty(CloseDialogs(Sub() t.btTao.PerformClick()))
        Assert.Equal(3, tPoints)
        Assert.Equal({9.0, 8.0, 10.0}, {dinh(2).X, dinh(2).Y, dinh(2).Z})
        ' A layer with no points is refused.
        t.cboLop.Text = "0"
        Assert.Contains("Chưa có dữ liệu. Kiểm tra lại tên lớp đã chọn.", String.Join("|", CloseDialogs(Sub() t.btTao.PerformClick())))
        t.Close()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub TinIsBuiltFromHeightTextsAndEdited()
        Dim f = Drw()
        BuildTin(f)
        ' Four points, two triangles, five edges on layer TIN at the points' heights.
        Assert.Equal(2, ntri)
        Dim edges = Ents("TIN", 2)
        Assert.Equal(5, edges.Count)
        Dim ends = Function(l As Integer) String.Format(Globalization.CultureInfo.InvariantCulture, "{0},{1},{2}-{3},{4},{5}",
                       f.Draw.LineGetX1(l), f.Draw.LineGetY1(l), f.Draw.LineGetZ1(l), f.Draw.LineGetX2(l), f.Draw.LineGetY2(l), f.Draw.LineGetZ2(l))
        Dim all = edges.Select(ends).ToList()
        Assert.Contains(all, Function(x) x = "0,0,10-10,0,11" Or x = "10,0,11-0,0,10")
        ' Delaunay takes the diagonal B(10,0)-D(0,8) (the circle through A, B, D leaves C outside).
        Assert.Contains(all, Function(x) x = "10,0,11-0,8,13" Or x = "0,8,13-10,0,11")
        ' Flip that edge: it becomes A(0,0)-C(12,10).
        f.mnuLatcanh.PerformClick()
        ClickAt(5, 4)
        all = Ents("TIN", 2).Select(ends).ToList()
        Assert.Contains(all, Function(x) x = "0,0,10-12,10,12" Or x = "12,10,12-0,0,10")
        Assert.Equal(2, ntri)
        ' Add a point at (8, 2): in triangle A B C, its height by the plane 10 + 0.1x + 0.08y... checked by hand:
        ' plane through (0,0,10) (10,0,11) (12,10,12): z = 10 + 0.1x + 0.08y -> 10.96.
        f.mnuThemdiem.PerformClick()
        ClickAt(8, 2)
        f.Draw.Execute(911)
        Assert.Equal({"10.96"}, Texts("Docao"))
        ' Contours every metre (levels 11, 12), then edit point C's height to 15 through frmSuadiem: the TIN
        ' edges at C follow and the contours are redrawn up to 15.
        Answer(Sub() f.mnuVeDuongDongMuc.PerformClick(), Function(d) ClickButton(d, "Vẽ"))
        Assert.DoesNotContain(Ents("DMCAI", 2), Function(l) f.Draw.LineGetZ1(l) = 14)
        LENH = 0
        Dim shown = ""
        Answer(Sub()
                   f.mnuSuadiem.PerformClick()
                   ClickAt(12, 10)
               End Sub, Function(d)
                            shown = CType(d, frmSuadiem).txtText.Text
                            CType(d, frmSuadiem).txtZ.Text = "15"
                            Return ClickButton(d, "Đồng ý")
                        End Function)
        Assert.Equal("12", shown)
        Assert.Contains(Ents("TIN", 2).Select(ends), Function(x) x = "0,0,10-12,10,15" Or x = "12,10,15-0,0,10")
        Assert.Contains(Ents("DMCAI", 2), Function(l) f.Draw.LineGetZ1(l) = 14)
        ' Delete point D(0,8): the triangle at D and its edges go.
        LENH = 0
        CloseDialogs(Sub() f.mnuXoadiem.PerformClick())
        ClickAt(0, 8)
        Assert.Equal(1, ntri)
        Assert.DoesNotContain(Ents("TIN", 2).Select(ends), Function(x) x.Contains("0,8,13"))
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub EdgeDeletedAndAddedAgainIsBackInTheModel()
        Dim f = Drw()
        BuildTin(f)
        ' Delete the diagonal B(10,0)-D(0,8): both triangles go. Draw it again, ends clicked near B and D.
        f.mnuXoacanh.PerformClick() : ClickAt(5, 4)
        Assert.Equal(0, ntri)
        f.mnuThemcanh.PerformClick() : ClickAt(9.7, 0.2) : ClickAt(0.3, 7.6) : f.Draw.Execute(911)
        ' Back to triangles ABD and BCD (drawing x,y) and five TIN edges.
        Dim tri = Enumerable.Range(1, ntri).Select(Function(i) String.Join(" ", {Tgiac(i).d1, Tgiac(i).d2, Tgiac(i).d3}.Select(Function(v) dinh(v).Y & "," & dinh(v).X).OrderBy(Function(s) s)))
        Assert.Equal({"0,0 0,8 10,0", "0,8 10,0 12,10"}, tri.OrderBy(Function(s) s))
        Assert.Equal(5, Ents("TIN", 2).Count)
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub TinIsSavedAsBlockAndTriangleAreasLabelled()
        Dim f = Drw()
        BuildTin(f)
        SaveTin(f, "Mau")
        ' "Lưu mô hình ra tệp tin": vertices, then the triangles' vertex numbers.
        Dim tin = Path.Combine(Path.GetTempPath(), Dir, "mau.tin")
        If File.Exists(tin) Then File.Delete(tin)
        TypeIn(tin, Sub() f.mnuLuuMoHinhFile.PerformClick())
        Dim lines = File.ReadAllLines(tin)
        Assert.Equal(4 + 2, lines.Length)
        Assert.Equal({"0", "0", "10"}, lines(0).Split(New Char() {" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries).Skip(1))
        Dim blk = f.Draw.GetBlockByName("TIN.Mau")
        Assert.NotEqual(0, blk)
        Assert.Equal(2, f.Draw.BlockCountEntities(blk))
        Assert.Single(Ents("TIN.Mau", 6))
        ' Area labels: 3D area of each triangle, and the total. By hand, triangle A B D:
        ' |AB x AD| / 2 with AB = (0,10,1), AD = (8,0,3) (dinh holds Y first) = |(30, 8, -80)| / 2 = 42.907.
        f.ToolStripButton3.PerformClick()
        Dim txt = Texts(Nothing)
        Assert.Contains("42.907", txt)
        Assert.Single(txt.Where(Function(x) x.StartsWith("S=")))
        CloseDrw(f)
    End Sub

    ''' <summary>"Lưu mô hình trên bản vẽ" with this name typed in its input box.</summary>
    Private Sub SaveTin(ByVal f As frmDrawing, ByVal name As String)
        Answer(Sub() f.mnuLuuMoHinhDraw.PerformClick(), Function(d)
                                                             For Each c In AllControls(d).OfType(Of TextBox)() : c.Text = name : Next
                                                             Return ClickButton(d, "OK")
                                                         End Function)
    End Sub

    <Fact>
    Public Sub EarthworkByGridSquaresBetweenTwoSavedModels()
        Dim f = Drw()
        BuildTin(f) : SaveTin(f, "TN")
        BuildTin(f, "Cao2", 1) : SaveTin(f, "TK")
        f.mnuKLOvuong.PerformClick() : Pump()
        Dim k = CalviMex.My.MyProject.Forms.frmKhoiluong
        k.CboTN.Text = "TIN.TN" : k.CboTK.Text = "TIN.TK"
        k.txtXmin.Text = "1" : k.txtYmin.Text = "1" : k.txtdX.Text = "2" : k.txtdY.Text = "2" : k.txtndX.Text = "2" : k.txtndY.Text = "2" : k.txtalfa.Text = "0 00 00"
        CloseDialogs(Sub() Press(k.CmdTinhKL))
        ' Design 1 m above natural everywhere: each 2 x 2 square is 4 m3 of fill.
        Assert.Equal(4, Texts("OV_ChenhCao").Where(Function(t) t = "4.00").Count())
        ' 3 x 3 nodes labelled once each, dz 1.00; far corner (5, 5) lies in (10,0,11) (12,10,12) (0,8,13): z = 12.12.
        Dim tn = Ents("OV_CaodoTN", 5)
        Assert.Equal(9, tn.Select(Function(t) f.Draw.TextGetX(t) & "," & f.Draw.TextGetY(t)).Distinct().Count())
        Assert.Equal(" 12.12", f.Draw.TextGetText(tn.Single(Function(t) f.Draw.TextGetX(t) = 5 And f.Draw.TextGetY(t) = 5)))
        Assert.Equal(9, Texts("OV_ChenhCao").Where(Function(t) t = " 1.00").Count())
        ' A node on a surveyed point (0, 0, 10) takes that point's height.
        k.txtXmin.Text = "0" : k.txtYmin.Text = "0"
        CloseDialogs(Sub() Press(k.CmdTinhKL))
        Assert.Equal(" 10.00", f.Draw.TextGetText(Ents("OV_CaodoTN", 5).Single(Function(t) f.Draw.TextGetX(t) = 0 And f.Draw.TextGetY(t) = 0)))
        ' The preview drawn on leaving a field (Veluoi) shows the 3 + 3 lines of the grid the volumes use, at 30° too.
        k.txtalfa.Text = "30 00 00"
        CloseDialogs(Sub() Press(k.CmdTinhKL))
        k.Veluoi()
        Dim seg = Function(l As Integer) String.Join(" ", {Math.Round(f.Draw.LineGetX1(l), 3) & "," & Math.Round(f.Draw.LineGetY1(l), 3), Math.Round(f.Draw.LineGetX2(l), 3) & "," & Math.Round(f.Draw.LineGetY2(l), 3)}.OrderBy(Function(v) v))
        Dim used = Ents("OV_Luoi", 2).Select(seg).ToList(), preview = Ents("GRID1OV", 2).Select(seg).Distinct().ToList()
        Assert.Equal(6, preview.Count)
        Assert.All(preview, Sub(l) Assert.Contains(l, used))
        Done(k)
        CloseDrw(f)
    End Sub

    ''' <summary>frmMatcat on route T1, a polyline (0,0)-(40,0) started at (0,0), staked every 20 m.</summary>
    Private Function TuyenT1(ByVal f As frmDrawing) As frmMatcat
        f.Draw.ClearVertices() : f.Draw.AddVertex(0, 0, 0) : f.Draw.AddVertex(40, 0, 0) : f.Draw.AddPolyline(0, 0)
        f.mnuVematcat.PerformClick() : Pump()
        Dim m = CalviMex.My.MyProject.Forms.frmMatcat
        m.cboPlineName.Text = "T1"
        Press(m.CmdChonPolyline) : ClickAt(20, 0)
        CloseDialogs(Sub()
                         Press(m.CmdGoctuyen) : ClickAt(0, 0)
                     End Sub)
        f.Draw.Execute(911)
        m.WindowState = FormWindowState.Normal
        CloseDialogs(Sub() Press(m.cmdPSCoctheoKC))
        Return m
    End Function

    <Fact>
    Public Sub TinOptionFillsCrossSectionTablesFromTheModel()
        Dim f = Drw()
        ' Plane z = 10.8 + 0.01 y (drawing y) over the route (0,0)-(40,0); its stake is at x = 20.
        BuildTin(f, "Mat", 0, {0, -18, 10.62, 40, -18, 10.62, 40, 16, 10.96, 0, 6, 10.86}) : SaveTin(f, "Mat")
        Dim m = TuyenT1(f)
        m.optTNtoTIN.Checked = True : m.cboLayerBlockTN.Text = "TIN.Mat"
        CloseDialogs(Sub() Press(m.CmdCapnhat))
        ' Section x = 20, 20 each side, crossings past 5: edges y = -18 and (0,6)-(40,16) at y = 11,
        ' diagonal (40,-18)-(0,6) at y = -6, each once; left (y > 0) 10.8 + 0.01 d, right 10.8 - 0.01 d.
        Dim row = Function(g As DataGridView) Enumerable.Range(0, g.ColumnCount).Select(Function(c) CStr(g.Rows(0).Cells(c).Value)).Where(Function(v) v <> "")
        Assert.Equal({"11.00", "6.00", "18.00"}, row(m.DataSTrai).Concat(row(m.DataSPhai)))
        Assert.Equal({"10.91", "10.74", "10.62"}, row(m.DataHTrai).Concat(row(m.DataHPhai)))
        ' Long section from the route's 3D polyline after nearest points on layer Cao had been chosen for it, cross
        ' sections from nearest points (2D text holding Z, the same kind) on Cao too: Cao's points are read for them.
        f.Draw.AddLayer("Cao", 3, 1, -1)
        f.Draw.AddText2("11.08", 20.5, 8, 0, 0, 1, 1, 0, 1) : f.Draw.AddText2("10.70", 20.5, -10, 0, 0, 1, 1, 0, 1)
        m.cboLayerBlockTD.Text = "Cao" : m.optTDtoPline3D.Checked = True
        m.optTNtoNearest.Checked = True : m.cboLayerBlockTN.Text = "Cao"
        CloseDialogs(Sub() Press(m.CmdCapnhat))
        Assert.Equal({"8.00", "10.00"}, row(m.DataSTrai).Concat(row(m.DataSPhai)))
        Assert.Equal({"11.08", "10.70"}, row(m.DataHTrai).Concat(row(m.DataHPhai)))
        m.WindowState = FormWindowState.Normal : CloseDialogs(Sub() m.Close()) : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub StakesTakeTheNamesDrawnBesideThem()
        Dim f = Drw()
        Dim m = TuyenT1(f)
        ' A stake on the route's last vertex too, and a name 1 m beside each stake and the start.
        f.Draw.AddLayer("T1_COC", 3, 1, -1) : f.Draw.AddLine(40, -2, 0, 40, 2, 0)
        f.Draw.AddLayer("TenCoc", 3, 1, -1)
        For Each t In {"K0", "K1", "K2"} : f.Draw.AddText2(t, 20 * Val(t.Substring(1)), 1, 0, 0, 1, 1, 0, 1) : Next
        m.radBanve.Checked = True : m.cboLayerEnt.Text = "TenCoc" : m.txtRmax.Text = "3"
        CloseDialogs(Sub() Press(m.CmdCapnhat))
        Assert.Equal({"K1", "K2"}, {0, 1}.Select(Function(r) CStr(m.BangTD.Rows(r).Cells(0).Value)))
        m.WindowState = FormWindowState.Normal : CloseDialogs(Sub() m.Close()) : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub ParcelTopologyTracesEachParcelOnce()
        Dim f = Drw()
        ' Two 10 m squares side by side as lines, the middle one drawn twice, as Form1 collects them.
        Dim l = {0, 0, 10, 0, 10, 0, 20, 0, 0, 10, 10, 10, 10, 10, 20, 10, 0, 0, 0, 10, 10, 0, 10, 10, 20, 0, 20, 10, 10, 10, 10, 0}
        mdCadas.LinesCount = l.Length \ 4 : ReDim mdCadas.DS_Lines(CInt(mdCadas.LinesCount))
        For i = 1 To CInt(mdCadas.LinesCount)
            mdCadas.DS_Lines(i).P1.X = l(4 * i - 4) : mdCadas.DS_Lines(i).P1.Y = l(4 * i - 3) : mdCadas.DS_Lines(i).P2.X = l(4 * i - 2) : mdCadas.DS_Lines(i).P2.Y = l(4 * i - 1)
        Next
        MakeTopology(mdCadas.DS_Lines, mdCadas.LinesCount)
        ' Six points, seven lines each way, and two parcels of 100 m2 besides the outside.
        Assert.Equal({6L, 14L}, {mdCadas.PointsCount, mdCadas.TopoEdgesCount})
        Assert.Equal({100.0, 100.0}, mdCadas.Ds_Areas.Skip(1).Take(CInt(mdCadas.Areascount)).Where(Function(a) a.p > 0).Select(Function(a) a.p))
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub TinRefusesNoDataAndTrialLimit()
        Dim f = Drw()
        f.mnuTaoLuoiTamGiac.PerformClick() : Pump()
        Dim t = CalviMex.My.MyProject.Forms.frmTIN
        tPoints = 2 : ReDim dinh(2)
        Assert.Contains("Chưa có dữ liệu", String.Join("|", CloseDialogs(Sub() t.btMakeTriangle.PerformClick())))
        tPoints = 1001 : ReDim dinh(1001)
        For i = 1 To 1001 : dinh(i).X = i Mod 37 : dinh(i).Y = i \ 37 : dinh(i).Z = 1 : Next
        Dim msgs = String.Join("|", CloseDialogs(Sub() t.btMakeTriangle.PerformClick()))
        Assert.Contains("Số lượng điểm không quá 1000 điểm", msgs)
        Assert.Empty(Ents("TIN"))
        Done(t)
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub ContoursAreTracedThroughTheTin()
        Dim f = Drw()
        BuildTin(f)
        Answer(Sub() f.mnuVeDuongDongMuc.PerformClick(), Function(d)
                                                             CType(d, frmVeDmuc).txtHz.Text = "1"
                                                             Return ClickButton(d, "Vẽ")
                                                         End Function)
        Dim lines = Ents("DMCAI", 2)
        Assert.NotEmpty(lines)
        Assert.All(lines, Sub(l) Assert.Contains(f.Draw.LineGetZ1(l), {11.0, 12.0}))
        ' Level 11 cuts edge A(0,0,10)-D(0,8,13) at a third: (0, 8/3).
        Assert.Contains(lines, Function(l) Math.Abs(f.Draw.LineGetZ1(l) - 11) < 0.000001 And
                            ((Math.Abs(f.Draw.LineGetX1(l)) < 0.000001 And Math.Abs(f.Draw.LineGetY1(l) - 8 / 3) < 0.000001) Or
                             (Math.Abs(f.Draw.LineGetX2(l)) < 0.000001 And Math.Abs(f.Draw.LineGetY2(l) - 8 / 3) < 0.000001)))
        CloseDrw(f)
    End Sub

    <Theory>
    <InlineData("mnuPhundiem", "frmRaidiem")>
    <InlineData("mnuFFFL", "frmFFFL")>
    Public Sub CoordinateFilePointsArePlotted(ByVal item As String, ByVal form As String)
        Dim f = Drw()
        Dim r = ByMenu(Menu(item), form)
        TypeIn(TempFile(Dir, "raidiem.txt", "1 2326000.000 589000.000 12.345 N+", "2 2326010.000 589005.000 12.500 N", "3 2326020.000 589010.000 12.999 N-"), Sub() CType(Ctl(r, "mnuCoordStandard"), ToolStripItem).PerformClick())
        For Each c In {"ChkTendiem", "ChkDiem", "ChkDocao"} : CType(Ctl(r, c), CheckBox).Checked = True : Next
        CType(Ctl(r, "cboDocao"), ComboBox).Text = "Tách Z"
        CloseDialogs(Sub() CType(Ctl(r, "cmdRaidiem"), Button).PerformClick())
        Assert.Equal({"1", "2", "3"}, Texts("Tendiem"))
        ' Split heights: 12.999 as "0.00" is "13" and "00", not "12" and "00".
        Assert.Equal({"12", "35", "12", "50", "13", "00"}, Texts("Docao"))
        ' Drawing x is the survey Y, drawing y the survey X, z the height.
        Dim pts = Ents("diem", 1)
        Assert.Equal(3, pts.Count)
        Assert.Equal({589005.0, 2326010.0, 12.5}, {f.Draw.PointGetX(pts(1)), f.Draw.PointGetY(pts(1)), f.Draw.PointGetZ(pts(1))})
        ' Codes N+ N N- join points 1, 2, 3 in one line.
        Dim l = Ents("Noitudong", 3).Single()
        Assert.Equal({589000.0, 2326000, 589005, 2326010, 589010, 2326020}, Enumerable.Range(0, f.Draw.PlineGetNumVers(l)).SelectMany(Function(k) {f.Draw.PlineGetX(l, k), f.Draw.PlineGetY(l, k)}))
        ' The DXF text export puts the name at (Y, X, Z) as the drawing does; each point gives a name, height and code text
        ' (24 + 26 + 26 lines), the empty last row nothing.
        Dim dxf = Path.Combine(Path.GetTempPath(), Dir, "raidiem.dxf"), ghi = Function(w As Form) TypeFile(w, dxf) OrElse ClickButton(w, "OK")
        Dim xuat As Action = Sub() r.GetType().GetMethod("mnuXuattepDXF_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(r, {Nothing, Nothing})
        File.Delete(dxf)
        TypeIn(dxf, xuat)
        Dim d = File.ReadAllLines(dxf)
        Assert.Equal({"10", "589000.000", "20", "2326000.000", "30", "12.345", "40"}, d.Skip(8).Take(7))
        Assert.Equal({"1", "1", "1", "12.345", "1", "N+"}, {d(16), d(17), d(42), d(43), d(68), d(69)})
        Assert.Equal(8 + 3 * 76, d.Length)
        ' Cancelled, a save says nothing; over a file held open by another program, the error is shown.
        Assert.DoesNotContain(CloseDialogs(Sub() CType(Ctl(r, "mnuSave"), ToolStripItem).PerformClick()), Function(s) s.StartsWith("Thông báo"))
        Using open As New FileStream(dxf, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Contains(Answer(Sub() CType(Ctl(r, "mnuSave"), ToolStripItem).PerformClick(), ghi), Function(s) s.StartsWith("Thông báo: "))
            Assert.Contains(Answer(xuat, ghi), Function(s) s.StartsWith("Thông báo: "))
        End Using
        ' GSI16: one line per filled row (none for the empty last row), a height below zero with its sign.
        Dim g = CType(Ctl(r, "Grid"), DataGridView), gsi = Path.Combine(Path.GetTempPath(), Dir, "raidiem.GSI")
        g.Rows(2).Cells(3).Value = "-0.500"
        File.Delete(gsi)
        Answer(Sub() CType(Ctl(r, "mnuSave"), ToolStripItem).PerformClick(), Function(w)
                                                                                 AllControls(w).OfType(Of ComboBox)().First(Function(c) c.Text.Contains("(*.TXT)")).SelectedIndex = 2
                                                                                 Return TypeFile(w, gsi)
                                                                             End Function)
        Dim gl = File.ReadAllLines(gsi)
        Assert.Equal(3, gl.Length)
        Assert.EndsWith(" 83..16-0000000000005000", gl(2))
        ' A point file without codes leaves no code of the points before on its points.
        For Each m In {({"mnuTopconXYZCoord", "0_+4_ x+2326000000_ y+589000000_ z+1000 1A2B"}), ({"mnuCoordStandard", "4 2326000.000 589000.000 1.000"}), ({"mnuSokkiaXYZ", "08TP" & "4".PadRight(16) & "2326000.000 589000.000 1.000"}), ({"mnuSokkiaXYZ", "02TP" & "4".PadRight(16) & "2326000.000 589000.000 1.000 1.450"})}
            g.Rows(0).Cells(4).Value = "N+"
            TypeIn(TempFile(Dir, "ma.txt", m(1)), Sub() CType(Ctl(r, m(0)), ToolStripItem).PerformClick())
            Assert.Equal({m(0), "4", "2326000.000", ""}, {m(0), CStr(g.Rows(0).Cells(0).Value), CStr(g.Rows(0).Cells(1).Value), "" & g.Rows(0).Cells(4).Value})
        Next
        ' With the code column dragged to the front, a Sokkia point still shows as name, X, Y, Z, code.
        g.Columns(4).DisplayIndex = 0
        TypeIn(TempFile(Dir, "ma.txt", "08TP" & "4".PadRight(16) & "2326000.000 589000.000 1.000 nha"), Sub() CType(Ctl(r, "mnuSokkiaXYZ"), ToolStripItem).PerformClick())
        Dim shown = g.Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex).Select(Function(c) CStr(g.Rows(0).Cells(c.Index).Value)).Take(5).ToArray()
        For k = 0 To 4 : g.Columns(k).DisplayIndex = k : Next
        Assert.Equal({"4", "2326000.000", "589000.000", "1.000", "nha"}, shown)
        ' A Topcon SSS fills the same table; a shot line without a code keeps its name.
        TypeIn(TempFile(Dir, "raidiem.SSS", "STN,T1,1.450,MOC", "XYZ,589000.000,2326000.000,12.345", "SS,P9,1.500", "XYZ,589005.000,2326010.000,12.500"), Sub() CType(Ctl(r, "mnuTopconXYZMeanSSS"), ToolStripItem).PerformClick())
        Assert.Equal({"T1", "P9"}, {0, 1}.Select(Function(k) CStr(g.Rows(k).Cells(0).Value)))
        Done(r)
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub DetailPointsComputedByChitietArePlotted()
        Dim f = Drw()
        Dim c = CType(ByMenu(Doc().mnuChitiet, "frmChitiet"), frmChitiet)
        Fill(c.BangDiemgoc, {"KV1", "1000.000", "2000.000", "10.000", "MOC"}, {"KV2", "1100.000", "2000.000", "10.500"})
        Fill(c.Bangdiemdo, {"TRAM", "KV1", "KV2", "0.0000", "1.450"}, {"1", "25.300", "45.3000", "90.1500", "1.500"}, {"2", "30.120", "120.1530", "89.4500", "1.500", "nha"})
        CloseDialogs(Sub() c.CmdTinhXYH.PerformClick())
        Dim rows = Enumerable.Range(0, c.BangXYH.RowCount).Where(Function(i) c.BangXYH.Item(0, i).Value IsNot Nothing AndAlso c.BangXYH.Item(0, i).Value.ToString <> "").ToList()
        Assert.True(rows.Count >= 3, "Tính XYH gave " & rows.Count & " rows")
        c.ChkTendiem.Checked = True : c.ChkDiem.Checked = True
        CloseDialogs(Sub() c.CmdHienThi.PerformClick())
        Dim pts = Ents("diem", 1)
        Assert.Equal(rows.Count, pts.Count)
        For Each i In rows
            Dim x = Val(c.BangXYH.Item(1, i).Value), y = Val(c.BangXYH.Item(2, i).Value)
            Assert.Contains(pts, Function(p) Math.Abs(f.Draw.PointGetX(p) - y) < 0.0005 And Math.Abs(f.Draw.PointGetY(p) - x) < 0.0005)
        Next
        Assert.Contains("KV1", Texts("Tendiem"))
        ' No Block.dwg here: code MOC takes the form's own square symbol round KV1 (drawing (2000, 1000)).
        Dim sq = Ents("CHUGIAI", 3).Single()
        Dim h = Val(c.txtHeight.Text)
        Assert.Equal({2000 + 0.4 * h, 1000 - 0.4 * h}, {f.Draw.PlineGetX(sq, 0), f.Draw.PlineGetY(sq, 0)})
        Done(c)
        CloseDrw(f)
    End Sub

    Private Sub Fill(ByVal g As DataGridView, ByVal ParamArray rows()() As String)
        If g.RowCount < rows.Length + 1 Then g.RowCount = rows.Length + 1
        For i = 0 To rows.Length - 1
            For j = 0 To rows(i).Length - 1 : g.Rows(i).Cells(j).Value = rows(i)(j) : Next
        Next
    End Sub

    <Fact>
    Public Sub PlanNetworkDiagramShowsPointsObservationsAndEllipses()
        Dim f = Drw()
        Dim u = CType(ByMenu(Doc().mnuUtmbpt, "frmUtmbpt"), frmUtmbpt)
        TypeIn(TempFile(Dir, "luoi.sl", "LuoiUT", "2 1 2 2 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000", "P 1100.000 1100.000", "A B P", "B P A", "B P", "A P"), Sub() u.mnuDocSLtutep.PerformClick())
        CloseDialogs(Sub() u.Command1.PerformClick())
        CloseDialogs(Sub() u.XemDoHinh())
        f = CalviMex.My.MyProject.Forms.frmDrawing
        Dim names = Ents("Tendiem", 5)
        Assert.Equal({"A", "B", "P"}, names.Select(Function(t) f.Draw.TextGetText(t)).OrderBy(Function(t) t))
        Dim p = names.Single(Function(t) f.Draw.TextGetText(t) = "P")
        Assert.Equal({1100.0, 1100.0}, {f.Draw.TextGetX(p), f.Draw.TextGetY(p)})
        ' Lines A-B, B-P, A-P of the observations.
        Assert.Equal(3, Ents("Dohinh", 2).Count)
        Assert.Equal(2, Ents("Trido", 4).Count)
        Dim el = Ents("ElipSaiso", 4).Single()
        Assert.Equal({1100.0, 1100.0}, {f.Draw.PointGetX(el), f.Draw.PointGetY(el)})
        Done(u)
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub SettlementChartDrawsOneLinePerPoint()
        Dim f = Drw()
        Dim b = CType(ByMenu(Doc().mnuVeBieudolun, "frmBieudoLun"), frmBieudoLun)
        ' Run with no dates entered draws nothing.
        b.tbRun.PerformClick()
        Assert.Empty(Ents("BieudoLun"))
        TypeIn(TempFile(Dir, "lun.txt", "CongTrinh", "5/1/2020 5/4/2020 5/7/2020", "M1 10.000 9.995 9.990", "M2 12.000 11.997 11.993", "M3 11.500 11.496 11.491"), Sub() b.mnuDocsolieu.PerformClick())
        CloseDialogs(Sub() b.tbRun.PerformClick())
        f = CalviMex.My.MyProject.Forms.frmDrawing
        Dim txt = Texts("BieudoLun")
        For Each m In {"M1", "M2", "M3"} : Assert.Contains(m, txt) : Next
        ' One line per point through its three cycles, left to right in time (the arrow heads are not),
        ' dropping 0/5/10, 0/3/7, 0/4/9 mm from zero lines 980, then 50 mm + the last drop lower each.
        Dim lines = Ents("BieudoLun", 3).Where(Function(l) f.Draw.PlineGetNumVers(l) = 3 AndAlso
                         f.Draw.PlineGetX(l, 0) < f.Draw.PlineGetX(l, 1) AndAlso f.Draw.PlineGetX(l, 1) < f.Draw.PlineGetX(l, 2))
        Assert.Equal({980.0, 975, 970, 920, 917, 913, 863, 859, 854}, lines.SelectMany(Function(l) {0, 1, 2}.Select(Function(v) Math.Round(f.Draw.PlineGetY(l, v), 6))))
        ' An empty tick step draws each panel's zero tick only, and the run ends.
        b.tbtxtey.Text = ""
        CloseDialogs(Sub() b.tbRun.PerformClick())
        txt = Texts("BieudoLun")
        Assert.Equal(3, txt.Where(Function(t) t = "00").Count())
        Assert.DoesNotContain("-10", txt)
        Done(b)
        CloseDrw(f)
    End Sub

    <Theory>
    <InlineData("mnuUtmbtd", "frmUtmbtd", "mnunhaptutep", "SL")>
    <InlineData("mnuBsmbpt", "frmBsmbpt", "OpenFileMB", "MB")>
    <InlineData("mnuBsmbtd", "frmBsmbtd", "mnunhaptutep", "MBTD")>
    <InlineData("mnuDanhgia_doondinh_mocCDngang", "frmCDNgang", "mnunhaptutep", "MBTD")>
    Public Sub PlanNetworkFormsDrawTheirDiagram(ByVal item As String, ByVal form As String, ByVal open As String, ByVal kind As String)
        Dim f = Drw()
        Dim u = ByMenu(Menu(item), form)
        Dim data As New Dictionary(Of String, String()) From {
            {"SL", {"LuoiUT", "2 1 2 2 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000", "P 1100.000 1100.000", "A B P", "B P A", "B P", "A P"}},
            {"MB", {"LuoiMB", "2 2 2 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000", "A B P 90 00 00", "B P A 45 00 00", "B P 100.000", "A P 141.421"}},
            {"MBTD", {"LuoiTD", "3 3 3 0", "5 2 3 0.01", "A 1000.000 1000.000", "B 1000.000 1100.000", "C 1100.000 1100.000", "A B C 90 00 00", "B C A 45 00 00", "C A B 45 00 00", "A B 100.000", "B C 100.000", "A C 141.421"}}}
        Dim file = TempFile(Dir, "luoi." & kind, data(kind))
        If open = "OpenFileMB" Then
            CloseDialogs(Sub() u.GetType().GetMethod(open).Invoke(u, New Object() {file}))
        Else
            TypeIn(file, Sub() CType(Ctl(u, open), ToolStripItem).PerformClick())
        End If
        ' The run offers the diagram at its end ("Bạn có muốn xem đồ hình không?"); it is drawn here as that answer does.
        Dim seen = CloseDialogs(Sub() CType(Ctl(u, "Command1"), Button).PerformClick())
        seen.AddRange(CloseDialogs(Sub() u.GetType().GetMethod("XemDoHinh", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(u, Nothing)))
        f = CalviMex.My.MyProject.Forms.frmDrawing
        Dim names = Ents("Tendiem", 5)
        Assert.True(names.Count >= 3, String.Join(" | ", seen))
        Dim last = If(kind = "MBTD", "C", "P")
        Dim p = names.First(Function(t) f.Draw.TextGetText(t) = last)
        Assert.Equal(1100.0, f.Draw.TextGetX(p), 2)
        Assert.Equal(1100.0, f.Draw.TextGetY(p), 2)
        Assert.Equal(3, Ents("Dohinh", 2).Count)
        Dim el = Ents("ElipSaiso", 4)
        Assert.NotEmpty(el)
        Assert.Contains(el, Function(e) Math.Abs(f.Draw.PointGetX(e) - 1100) < 0.01 And Math.Abs(f.Draw.PointGetY(e) - 1100) < 0.01)
        Done(u)
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub ProfileDataFromNtdIsDrawnAsLongitudinalProfile()
        Dim f = Drw()
        f.mnuVematcat.PerformClick() : Pump()
        Dim m = CalviMex.My.MyProject.Forms.frmMatcat
        CloseDialogs(Sub() m.OpenNTD(TempFile(Dir, "tuyen.ntd", "TDN", "TYPEINPUT 0 0 0 0 0", "POLE C1 0 10.50 900000 0 3.14159265358979",
                                            "TARGETL 5 10.80 NOBLOCK*0*", "TARGETR 5 10.20 NOBLOCK*0*", "POLE C2 20 10.70 900000 0 3.14159265358979")))
        ' "Vẽ trắc dọc" waits for the insertion point the user clicks.
        CloseDialogs(Sub()
                         Press(m.CmdVeTD)
                         ClickAt(0, 0)
                     End Sub)
        Dim txt = Texts(Nothing)
        Assert.True(txt.Count > 0, m.BangTD.RowCount & " rows, " & Ents(Nothing).Count & " entities, LENH " & LENH)
        For Each t In {"C1", "C2", "10.50", "10.70"} : Assert.Contains(t, txt) : Next
        Assert.NotEmpty(Ents(Nothing, 3))
        ' The insertion point itself is not kept.
        Assert.Empty(Ents(Nothing, 1))
        ' "Vẽ trắc ngang": cross-sections at the point the user presses, on layer <route>_TN.
        CloseDialogs(Sub()
                         Press(m.CmdVeTN)
                         For Each ev In {"OnMouseDown", "OnMouseUp"}
                             GetType(Control).GetMethod(ev, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Draw, New Object() {New MouseEventArgs(MouseButtons.Left, 1, 50, 50, 0)})
                         Next
                         Pump()
                     End Sub)
        Dim tn = Texts(m.cboTuyen.Text & "_TN")
        For Each t In {"10.80", "10.20"} : Assert.Contains(t, tn) : Next
        m.WindowState = FormWindowState.Normal : CloseDialogs(Sub() m.Close()) : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub RouteLongerThanTrialLimitIsRefused()
        Dim f = Drw()
        f.Draw.ClearVertices() : f.Draw.AddVertex(0, 0, 0) : f.Draw.AddVertex(300, 0, 0) : f.Draw.AddVertex(300, 300, 0)
        f.Draw.AddPolyline(0, 0)
        f.mnuVematcat.PerformClick() : Pump()
        Dim m = CalviMex.My.MyProject.Forms.frmMatcat
        m.cboPlineName.Text = "Tuyen1"
        Press(m.CmdChonPolyline)
        ClickAt(150, 0)
        Assert.Single(Ents("Tuyen1", 3))
        ' The route's origin is the point clicked after "Gốc tuyến".
        CloseDialogs(Sub()
                         Press(m.CmdGoctuyen)
                         ClickAt(0, 0)
                     End Sub)
        f.Draw.Execute(911)
        m.WindowState = FormWindowState.Normal
        ' A stake spacing of 0 is refused (the next stake never moved on and the loop never ended).
        m.txtds.Text = "0"
        Assert.Contains("Khoảng cách cọc phải lớn hơn 0.", String.Join("|", CloseDialogs(Sub() Press(m.cmdPSCoctheoKC))))
        Assert.Empty(Ents("Tuyen1_COC"))
        m.txtds.Text = "20"
        CloseDialogs(Sub() Press(m.cmdPSCoctheoKC))
        Assert.NotEmpty(Ents("Tuyen1_COC"))
        Dim msgs = String.Join("|", CloseDialogs(Sub() Press(m.CmdCapnhat)))
        Assert.Contains("Chiều dài tuyến không quá 500m", msgs)
        CloseDialogs(Sub() m.Close()) : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub MapSheetFrameIsInserted()
        Dim f = Drw()
        f.mnuChenkhungBD.PerformClick() : Pump()
        Dim k = CalviMex.My.MyProject.Forms.frmKhungBD
        k.CboTyleBD.Text = "1/500"
        k.txtXmin.Text = "2326000" : k.txtYmin.Text = "589000" : k.txtXmax.Text = "2326250" : k.txtYmax.Text = "589250"
        CloseDialogs(Sub() k.Command1.PerformClick())
        Dim frames = Ents("Khung", 3)
        ' Inner frame at the corners (drawing x = Y), outer frame 12 mm (6 m at 1:500) outside it.
        Assert.Contains(frames, Function(p) f.Draw.PlineGetX(p, 0) = 589000 And f.Draw.PlineGetY(p, 0) = 2326000 And f.Draw.PlineGetX(p, 2) = 589250 And f.Draw.PlineGetY(p, 2) = 2326250)
        Assert.Contains(frames, Function(p) f.Draw.PlineGetX(p, 0) = 589000 - 6 And f.Draw.PlineGetY(p, 0) = 2326000 - 6)
        Assert.NotEmpty(Texts("Khung"))
        ' A frame narrower than two grid steps (10 cm on paper, 50 m at 1:500) still labels its one grid line: Y 589050, X 2326150.
        k.txtXmin.Text = "2326120" : k.txtYmin.Text = "589010" : k.txtXmax.Text = "2326180" : k.txtYmax.Text = "589070"
        CloseDialogs(Sub() k.Command1.PerformClick())
        Assert.Contains("050", Texts("Khung"))
        Assert.Contains("150", Texts("Khung"))
        ' No scale: a message, not an endless search for the first grid line.
        k.CboTyleBD.Text = ""
        Assert.Equal({"Thông báo: Chú ý: Tỷ lệ bản đồ không hợp lệ"}, CloseDialogs(Sub() k.Command1.PerformClick()))
        Done(k)
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub DrawingCoordinateConversionWritesItsResult()
        Dim f = Drw()
        f.mnuChuyendoi.PerformClick() : Pump()
        Dim c = CalviMex.My.MyProject.Forms.frmCDTDBV
        ' VN2000 zone 3°, meridian 105°00' to 105°30' and back gives the point again.
        Fill(c.Table1, {"P1", "2326000.000", "589000.000"})
        c.txtDocu.Text = "105" : c.txtPhutcu.Text = "00" : c.txtDomoi.Text = "105" : c.txtPhutmoi.Text = "30"
        f.Draw.ClearVertices() : f.Draw.AddVertex(589000, 2326000, 0) : f.Draw.AddVertex(600000, 2330000, 0)
        Dim pl = f.Draw.AddPolyline(0, 0)
        c.Command1.PerformClick()
        ' The drawing's polyline too, by Krüger's series: X 2326000 Y 589000 gives 2325802.685 537026.827,
        ' X 2330000 Y 600000 gives 2329767.842 548038.340 (drawing x is Y).
        Assert.Equal({537026.827, 2325802.685, 548038.34, 2329767.842}, {0, 1}.SelectMany(Function(v) {f.Draw.PlineGetX(pl, v), f.Draw.PlineGetY(pl, v)}).Select(Function(d) Math.Round(d, 3)))
        Dim x = CStr(c.Table1.Rows(0).Cells(3).Value), y = CStr(c.Table1.Rows(0).Cells(4).Value)
        Assert.NotEqual("2326000.000", x)
        Assert.True(Val(y) < 589000 - 40000, y)
        Fill(c.Table1, {"P1", x, y})
        c.txtDocu.Text = "105" : c.txtPhutcu.Text = "30" : c.txtDomoi.Text = "105" : c.txtPhutmoi.Text = "00"
        c.Command1.PerformClick()
        Assert.Equal(2326000.0, Val(c.Table1.Rows(0).Cells(3).Value), 2)
        Assert.Equal(589000.0, Val(c.Table1.Rows(0).Cells(4).Value), 2)
        ' An empty minutes box, old or new, stops the run with a message: table and drawing stay as they are.
        Dim drawn = Function() {0, 1}.SelectMany(Function(v) {f.Draw.PlineGetX(pl, v), f.Draw.PlineGetY(pl, v)}).ToArray()
        Dim table = Function() {3, 4}.Select(Function(k) CStr(c.Table1.Rows(0).Cells(k).Value)).ToArray()
        Dim before = drawn(), rows = table()
        c.txtPhutcu.Text = ""
        Assert.Equal({"Thông báo: Kinh tuyến trục của hệ cũ không hợp lệ."}, CloseDialogs(Sub() c.Command1.PerformClick()))
        c.txtPhutcu.Text = "30" : c.txtPhutmoi.Text = ""
        Assert.Equal({"Thông báo: Kinh tuyến trục của hệ mới không hợp lệ."}, CloseDialogs(Sub() c.Command1.PerformClick()))
        Assert.Equal(rows, table())
        Assert.Equal(before, drawn())
        Done(c)
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub ProfileDataIsSavedAsNtdAndDat()
        Dim f = Drw()
        f.mnuVematcat.PerformClick() : Pump()
        Dim m = CalviMex.My.MyProject.Forms.frmMatcat
        CloseDialogs(Sub() m.OpenNTD(TempFile(Dir, "luu.ntd", "TDN", "TYPEINPUT 0 0 0 0 0", "POLE C1 0 10.50 900000 0 3.14159265358979",
                                            "TARGETL 5 10.80 NOBLOCK*0*", "TARGETR 6 10.20 K1*0*", "POLE C2 20 10.70 900000 0 0.5")))
        ' "Lưu tệp": the file name typed and the file type (1 .dat, 3 .ntd) chosen in its dialog.
        Dim saved = Function(kind As Integer) Path.Combine(Path.GetTempPath(), Dir, "luu-ra." & If(kind = 3, "ntd", "dat"))
        Dim luu = Sub(kind As Integer)
                      If File.Exists(saved(kind)) Then File.Delete(saved(kind))
                      Answer(Sub() m.tbSaveFile.PerformButtonClick(), Function(d)
                                                                           For Each c In AllControls(d).OfType(Of ComboBox)()
                                                                               If c.Items.Count = 4 AndAlso c.Items(0).ToString.Contains("*.dat") Then c.SelectedIndex = kind - 1
                                                                           Next
                                                                           Return TypeFile(d, saved(kind))
                                                                       End Function)
                  End Sub
        luu(3) : luu(1)
        ' .dat: name, distance, height each padded to 15, then 1; an angle other than 180° follows as
        ' "d m  s" (C2: 0.5 rad = 28°38'52").
        Assert.Equal({"C1" & Space(13) & "0.00" & Space(11) & "10.50" & Space(10) & "1",
                      "C2" & Space(13) & "20.00" & Space(10) & "10.70" & Space(10) & "1" & Space(4) & "28 38  52"}, File.ReadAllLines(saved(1)))
        m.WindowState = FormWindowState.Normal : CloseDialogs(Sub() m.Close()) : Pump()
        ' The .ntd reads back into a fresh form with the same stakes, heights and side points.
        f.mnuVematcat.PerformClick() : Pump()
        m = CalviMex.My.MyProject.Forms.frmMatcat
        CloseDialogs(Sub() m.OpenNTD(saved(3)))
        Assert.Equal({"C1", "0.00", "10.50", "180 00 00", "C2", "20.00", "10.70", "28 38 52"},
                     {0, 1}.SelectMany(Function(r) {0, 1, 2, 3}.Select(Function(c) CStr(m.BangTD.Rows(r).Cells(c).Value))))
        Assert.Equal({5.0, 10.8, 6.0, 10.2}, {m.DataSTrai, m.DataHTrai, m.DataSPhai, m.DataHPhai}.Select(Function(g) CDbl(g.Rows(0).Cells(0).Value)))
        Assert.Equal("K1", CStr(m.DataMaPhai.Rows(0).Cells(0).Value))
        ' A stake saved with no radius reads back with its own angle.
        m.BangTD.Rows(1).Cells(4).Value = Nothing : luu(3)
        CloseDialogs(Sub() m.OpenNTD(saved(3)))
        Assert.Equal("28 38 52", CStr(m.BangTD.Rows(1).Cells(3).Value))
        ' A second, shorter file in the same form keeps nothing of the first.
        CloseDialogs(Sub() m.OpenNTD(TempFile(Dir, "ngan.ntd", "TDN", "TYPEINPUT 0 0 0 0 0", "POLE C9 0 9.00 900000 0 3.14159265358979")))
        Assert.Equal({"C9", ""}, {0, 1}.Select(Function(r) CStr(m.BangTD.Rows(r).Cells(0).Value) & ""))
        Assert.Equal({"", "", ""}, {m.DataSTrai, m.DataSPhai, m.DataMaPhai}.Select(Function(g) CStr(g.Rows(0).Cells(0).Value) & ""))
        ' A name longer than 15 characters, and C2's angle typed as 180 alone under a row of 28 38 52.
        CloseDialogs(Sub() m.OpenNTD(saved(3)))
        m.BangTD.Rows(0).Cells(0).Value = "C1-CAU-SONG-HONG" : m.BangTD.Rows(0).Cells(3).Value = "28 38 52"
        m.BangTD.Rows(1).Cells(3).Value = "180"
        luu(1)
        Assert.Equal({"C1-CAU-SONG-HONG 0.00" & Space(11) & "10.50" & Space(10) & "1" & Space(4) & "28 38  52",
                      "C2" & Space(13) & "20.00" & Space(10) & "10.70" & Space(10) & "1"}, File.ReadAllLines(saved(1)))
        m.WindowState = FormWindowState.Normal : CloseDialogs(Sub() m.Close()) : Pump()
        CloseDrw(f)
    End Sub

End Class
