' Issue 15, items 1-3: cross-sections from a TIN model (frmMatcat), grid-square earthwork labels
' (frmKhoiluong) and the settlement chart from heights (frmBieudoLun), read back from frmDrawing.Draw.
Imports CalviMex

Public Class SectionChartTests

    Private Function Drw() As frmDrawing
        Doc().mnuDrawing.PerformClick() : Pump()
        Dim f = CalviMex.My.MyProject.Forms.frmDrawing
        f.Draw.FileNew()
        LENH = 0 : EntPolyline = 0
        Return f
    End Function

    Private Sub CloseDrw(ByVal f As frmDrawing)
        f.GetType().GetField("DRAW_CHANGE", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, False)
        f.Close() : Pump()
    End Sub

    ''' <summary>Entities of a type on a layer.</summary>
    Private Function Ents(ByVal layer As String, ByVal type As Integer) As List(Of Integer)
        Dim d = CalviMex.My.MyProject.Forms.frmDrawing.Draw
        Dim r As New List(Of Integer)
        Dim l = d.GetFirstLayer()
        Do While l <> 0
            Dim e = d.LayerGetFirstEntity(l)
            Do While e <> 0 And d.LayerGetName(l) = layer
                If d.EntityGetType(e) = type Then r.Add(e)
                e = d.LayerGetNextEntity(l, e)
            Loop
            l = d.GetNextLayer(l)
        Loop
        Return r
    End Function

    Private Sub ClickAt(ByVal x As Double, ByVal y As Double)
        Dim d = CalviMex.My.MyProject.Forms.frmDrawing.Draw
        Dim eng = d.GetType().GetField("d", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
        eng.GetType().GetMethod("Click").Invoke(eng, New Object() {x, y}) : Pump()
    End Sub

    ''' <summary>Height texts (x, y, z) on a layer, a TIN made from them by frmTIN, saved as model TIN.name.</summary>
    Private Sub Model(ByVal f As frmDrawing, ByVal name As String, ByVal ParamArray p() As Double)
        f.Draw.AddLayer(name, 3, 1, -1)
        For i = 0 To p.Length - 1 Step 3
            f.Draw.AddText2(p(i + 2).ToString(Globalization.CultureInfo.InvariantCulture), p(i), p(i + 1), 0, 0, 1, 1, 0, 1)
        Next
        f.mnuTaoLuoiTamGiac.PerformClick() : Pump()
        Dim t = CalviMex.My.MyProject.Forms.frmTIN
        t.cboLop.Text = name : t.cboKieuDT.Text = "Chữ 2D đọc Z từ chữ"
        t.CmdDocXYH.PerformClick()
        CloseDialogs(Sub() t.btMakeTriangle.PerformClick()) : Pump()
        Answer(Sub() f.mnuLuuMoHinhDraw.PerformClick(), Function(d)
                                                            For Each c In AllControls(d).OfType(Of TextBox)() : c.Text = name : Next
                                                            Return ClickButton(d, "OK")
                                                        End Function)
    End Sub

    <Fact>
    Public Sub TinOptionFillsCrossSectionTablesFromTheModel()
        Dim f = Drw()
        ' Plane z = 10.8 + 0.01 y (drawing y) over the route (0,0)-(40,0); its stake is at x = 20.
        Model(f, "Mat", 0, -18, 10.62, 40, -18, 10.62, 40, 16, 10.96, 0, 6, 10.86)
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
        m.optTNtoTIN.Checked = True : m.cboLayerBlockTN.Text = "TIN.Mat"
        CloseDialogs(Sub() Press(m.CmdCapnhat))
        ' Section x = 20, 20 each side, crossings past 5: edges y = -18 and (0,6)-(40,16) at y = 11,
        ' diagonal (40,-18)-(0,6) at y = -6, each once; left (y > 0) 10.8 + 0.01 d, right 10.8 - 0.01 d.
        Dim row = Function(g As DataGridView) Enumerable.Range(0, g.ColumnCount).Select(Function(c) CStr(g.Rows(0).Cells(c).Value)).Where(Function(v) v <> "")
        Assert.Equal({"11.00", "6.00", "18.00"}, row(m.DataSTrai).Concat(row(m.DataSPhai)))
        Assert.Equal({"10.91", "10.74", "10.62"}, row(m.DataHTrai).Concat(row(m.DataHPhai)))
        m.WindowState = FormWindowState.Normal : CloseDialogs(Sub() m.Close()) : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub GridSquareEarthworkLabelsTheFarCornerNode()
        Dim f = Drw()
        Model(f, "TN", 0, 0, 10, 10, 0, 11, 12, 10, 12, 0, 8, 13)
        Model(f, "TK", 0, 0, 11, 10, 0, 12, 12, 10, 13, 0, 8, 14)
        f.mnuKLOvuong.PerformClick() : Pump()
        Dim k = CalviMex.My.MyProject.Forms.frmKhoiluong
        k.CboTN.Text = "TIN.TN" : k.CboTK.Text = "TIN.TK"
        k.txtXmin.Text = "1" : k.txtYmin.Text = "1" : k.txtdX.Text = "2" : k.txtdY.Text = "2" : k.txtndX.Text = "2" : k.txtndY.Text = "2" : k.txtalfa.Text = "0 00 00"
        CloseDialogs(Sub() Press(k.CmdTinhKL))
        ' 3 x 3 nodes, each labelled once; node (5, 5) lies in triangle (10,0,11) (12,10,12) (0,8,13): z = 12.12.
        Dim txt = Ents("OV_CaodoTN", 5)
        Assert.Equal(9, txt.Select(Function(t) f.Draw.TextGetX(t) & "," & f.Draw.TextGetY(t)).Distinct().Count())
        Assert.Equal(" 12.12", f.Draw.TextGetText(txt.Single(Function(t) f.Draw.TextGetX(t) = 5 And f.Draw.TextGetY(t) = 5)))
        Assert.Equal(9, Ents("OV_ChenhCao", 5).Where(Function(t) f.Draw.TextGetText(t) = " 1.00").Count())
        k.Close() : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub SettlementChartFromHeightsPlotsMillimetres()
        Dim f = Drw()
        CloseDialogs(Sub() Doc().mnuVeBieudolun.PerformClick()) : Pump()
        Dim b = CType(OpenForm("frmBieudoLun"), frmBieudoLun)
        b.DlgCommonDialogOpen.FileName = TempFile("sec-lun", "h.txt", "CT", "1/1/2020 1/3/2020 1/9/2020", "M1 10.000 9.995 9.980")
        CloseDialogs(Sub() b.mnuDocsolieu.PerformClick())
        CloseDialogs(Sub() b.tbRun.PerformClick())
        ' Drops of 0, 5 and 20 mm below the panel's zero line at 980, vertical scale 1.
        Dim l = Ents("BieudoLun", 3).Single(Function(p) f.Draw.PlineGetNumVers(p) = 3 And f.Draw.PlineGetX(p, 1) < f.Draw.PlineGetX(p, 2))
        Assert.Equal({980.0, 975.0, 960.0}, {0, 1, 2}.Select(Function(v) Math.Round(f.Draw.PlineGetY(l, v), 6)))
        b.Close() : Pump()
        CloseDrw(f)
    End Sub

End Class
