' Issue 15, items 4-6: lines joined by point codes (frmRaidiem, frmFFFL), the drawing converted by
' frmCDTDBV, and "Thêm cạnh" on a TIN, read back from frmDrawing.Draw.
Imports CalviMex

Public Class DrawingEditTests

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

    <Theory>
    <InlineData("mnuPhundiem", "frmRaidiem")>
    <InlineData("mnuFFFL", "frmFFFL")>
    Public Sub CodesJoinPointsIntoOneLine(ByVal item As String, ByVal form As String)
        Dim f = Drw()
        Dim fl = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim m = Function(o As Object, n As String) If(CObj(o.GetType().GetProperty(n, fl)), o.GetType().GetField(n, fl)).GetValue(o)
        CloseDialogs(Sub() CType(m(Doc(), item), ToolStripItem).PerformClick()) : Pump()
        Dim r = OpenForm(form)
        CType(m(r, "dlgCommonDialogOpen"), FileDialog).FileName = TempFile("art-edit", "noi.txt", "1 100.000 200.000 1.0 N+", "2 110.000 205.000 1.0 N", "3 120.000 215.000 1.0 N-")
        CloseDialogs(Sub() CType(m(r, "mnuCoordStandard"), ToolStripItem).PerformClick())
        CloseDialogs(Sub() CType(m(r, "cmdRaidiem"), Button).PerformClick())
        ' N+ N N-: one line through points 1, 2, 3 (drawing x is the survey Y).
        Dim l = Ents("Noitudong", 3).Single()
        Assert.Equal({200.0, 100, 205, 110, 215, 120}, Enumerable.Range(0, f.Draw.PlineGetNumVers(l)).SelectMany(Function(k) {f.Draw.PlineGetX(l, k), f.Draw.PlineGetY(l, k)}))
        r.Close() : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub ConversionMovesTheDrawingsPolylines()
        Dim f = Drw()
        f.Draw.ClearVertices() : f.Draw.AddVertex(589000, 2326000, 0) : f.Draw.AddVertex(600000, 2330000, 0)
        Dim pl = f.Draw.AddPolyline(0, 0)
        f.mnuChuyendoi.PerformClick() : Pump()
        Dim c = CalviMex.My.MyProject.Forms.frmCDTDBV
        c.txtDocu.Text = "105" : c.txtPhutcu.Text = "00" : c.txtDomoi.Text = "105" : c.txtPhutmoi.Text = "30"
        c.Command1.PerformClick()
        ' VN2000 3° zones, meridian 105° to 105°30', by Krüger's series: X 2326000 Y 589000 gives
        ' 2325802.685 537026.827, X 2330000 Y 600000 gives 2329767.842 548038.340.
        Dim expect = {537026.827, 2325802.685, 548038.34, 2329767.842}
        For k = 0 To 3
            Assert.Equal(expect(k), If(k Mod 2 = 0, f.Draw.PlineGetX(pl, k \ 2), f.Draw.PlineGetY(pl, k \ 2)), 3)
        Next
        c.Close() : Pump()
        CloseDrw(f)
    End Sub

    <Fact>
    Public Sub EdgeDeletedAndAddedAgainIsBackInTheModel()
        Dim f = Drw()
        f.Draw.AddLayer("Cao", 3, 1, -1)
        For Each p In {"0 0 10", "10 0 11", "12 10 12", "0 8 13"}.Select(Function(s) s.Split(" "c))
            f.Draw.AddText2(p(2), Val(p(0)), Val(p(1)), 0, 0, 1, 1, 0, 1)
        Next
        f.mnuTaoLuoiTamGiac.PerformClick() : Pump()
        Dim t = CalviMex.My.MyProject.Forms.frmTIN
        t.cboLop.Text = "Cao" : t.cboKieuDT.Text = "Chữ 2D đọc Z từ chữ"
        t.CmdDocXYH.PerformClick()
        CloseDialogs(Sub() t.btMakeTriangle.PerformClick()) : Pump()
        ' Delete the diagonal B(10,0)-D(0,8): both triangles go. Draw it again, ends clicked near B and D.
        f.mnuXoacanh.PerformClick() : ClickAt(5, 4)
        Assert.Equal(0, ntri)
        f.mnuThemcanh.PerformClick() : ClickAt(9.7, 0.2) : ClickAt(0.3, 7.6) : f.Draw.Execute(911)
        ' Back to the Delaunay triangles ABD and BCD (drawing x,y), and five TIN edges.
        Dim tri = Enumerable.Range(1, ntri).Select(Function(i) String.Join(" ", {Tgiac(i).d1, Tgiac(i).d2, Tgiac(i).d3}.Select(Function(v) dinh(v).Y & "," & dinh(v).X).OrderBy(Function(s) s)))
        Assert.Equal({"0,0 0,8 10,0", "0,8 10,0 12,10"}, tri.OrderBy(Function(s) s))
        Assert.Equal(5, Ents("TIN", 2).Count)
        CloseDrw(f)
    End Sub

End Class
