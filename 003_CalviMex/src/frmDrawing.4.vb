' Hosts the CAD drawing control, lays out the toolbars, combo boxes and command window around it,
' and reacts to each entity the user creates according to the shared command code LENH. Drawing a
' line under command 1 adds a TIN edge and any triangles it closes to the shared model: vertices
' dinh (which hold drawing Y in X and drawing X in Y), triangles Tgiac counted by ntri. Placing a
' point under command 51 labels the height interpolated from the triangle that holds it. Any
' creation or change sets DRAW_CHANGE, which decides whether closing asks to save.
Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form

    '===========================================================================

    '==========================================================================

    Private Sub frmDrawing_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetSize(Me)
        Draw.Registration(0) ' CAD control registration code
        ' The recent-files list is read here from the application folder and written back by
        ' RecentSave when the form closes.
        Draw.RecentLoad(My.Application.Info.DirectoryPath & "\recent.txt")
        Draw.FileOpen(My.Application.Info.DirectoryPath & "\Drawing.dwg")

        Draw.SetParam(24, 9)
        Draw.SetParam(23, 9)
        CadSetShowSysCursor(False)
        Draw.SetParam(32, 0)
        Draw.SetParam(3, -1)
        Draw.SetParam(26, 2)

        Draw.SetDefaultDir(dlgCommonDialogOpen.InitialDirectory)

        tbLayer.Top = 50
        tbLayer.Left = 1

        tbLineType.Top = 50
        tbLineType.Left = 398

        tbLineWeight.Top = 50
        tbLineWeight.Left = 602

        Draw.CboxCreate(101, Me.Handle.ToInt32, 56, 50, 185, 22, 200)

        Draw.CboxCreate(102, Me.Handle.ToInt32, 254, 50, 142, 22, 200)

        Draw.CboxCreate(103, Me.Handle.ToInt32, 422, 50, 178, 22, 200)

        Draw.CboxCreate(104, Me.Handle.ToInt32, 626, 50, 100, 22, 200)

        Draw.CboxCreate(105, Me.Handle.ToInt32, 732, 50, 100, 22, 200)

        Draw.CWCreate(Me.Handle.ToInt32, 10, 65, 5000, 30)

        ' Called by hand so the control and command window get their sizes before the form is
        ' first shown.
        frmDrawing_Resize(Me, New System.EventArgs())

        Draw.FileNew()
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Survey Data Processing"
    End Sub

    Private Sub frmDrawing_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Draw fills the form minus fixed margins, with the command window directly below it: a
        ' 1000 by 800 form gives a 927 by 635 area and a window at top 711.
        Draw.Left = 30
        Draw.Top = 76
        Draw.Width = Me.Width - 73
        Draw.Height = Me.Height - 165

        'Commandwindow at bottom
        Draw.CWResize(Draw.Left, Draw.Top + Draw.Height, Draw.Width - 18, 29)

        'Right toolbars
        tbDimension.Left = Me.Width - 40
        tbInquiry.Left = Me.Width - 40
        tbModify.Left = Me.Width - 40
    End Sub
    Private Sub frmDrawing_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Response As MsgBoxResult
        ' The prompt is asked only when DRAW_CHANGE was set by an entity creation or change;
        ' Cancel keeps the form open and skips the cleanup below.
        If DRAW_CHANGE Then
            Response = MsgBox("Bạn có muốn lưu lại bản vẽ không?", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Thông báo")    ' Get user response.
            If Response = vbYes Then       ' User chose Yes.
                mnuSave_Click(sender, e)
            End If

            If Response = vbCancel Then    ' User chose Cancel.
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Shrinks the shared model arrays to their unused slot 0, so no triangle or vertex
        ' outlives the form.
        ReDim dinh(0) : ReDim Tgiac(0)
        Draw.RecentSave()

        SaveSize(Me)

        Me.Dispose()


    End Sub
    ''' <summary>
    ''' Removes triangle vitrixoa by shifting later entries down one place and returns the new upper
    ''' bound: with UBound 5, deleting 2 moves 3 to 5 into 2 to 4 and returns 4.
    ''' </summary>
    Private Function Xoa_Tgiac(vitrixoa As Integer) As Integer
        For jj = vitrixoa To UBound(Tgiac) - 1
            Tgiac(jj) = Tgiac(jj + 1)
        Next
        ReDim Preserve Tgiac(UBound(Tgiac) - 1)
        Return UBound(Tgiac)
    End Function

    Private Function CoCanh(p As Integer, q As Integer, lop As Integer) As Boolean
        ' True when a line on layer lop joins vertices p and q either way round; dinh keeps drawing
        ' Y in X, and the match is exact, as for deleting an edge.
        Dim h As Integer = Draw.LayerGetFirstEntity(lop)
        ' The loop stops when the layer id is 0 or the layer has no further entity.
        Do Until lop = 0 Or h = 0
            If Draw.EntityGetType(h) = dpType.plLine Then
                If Draw.LineGetX1(h) = dinh(p).Y And Draw.LineGetY1(h) = dinh(p).X And Draw.LineGetX2(h) = dinh(q).Y And Draw.LineGetY2(h) = dinh(q).X Then Return True
                If Draw.LineGetX1(h) = dinh(q).Y And Draw.LineGetY1(h) = dinh(q).X And Draw.LineGetX2(h) = dinh(p).Y And Draw.LineGetY2(h) = dinh(p).X Then Return True
            End If
            h = Draw.LayerGetNextEntity(lop, h)
        Loop
        Return False
    End Function

    Private Sub Draw_EntCreate(sender As Object, e As AxVECAD_OCXLib._DVecadEvents_EntCreateEvent) Handles Draw.EntCreate
        DRAW_CHANGE = True
        ' Under these command codes the new entity is only input and is erased at once.
        If LENH = 20 Or LENH = 21 Then Draw.EntityErase(e.hEnt, 1) : Draw.Update()
        If LENH = 41 Then frmMatcat.ChonGocTuyen(e.hEnt)
        If LENH = 42 Then frmMatcat.ChiCocTrenTuyen(e.hEnt)
        If LENH = 43 Then frmMatcat.VeTuyen(e.hEnt)
        ' The picked point's coordinates go to VeTracDoc, then the point itself is erased.
        If LENH = 49 Then frmMatcat.VeTracDoc(Draw.PointGetX(e.hEnt), Draw.PointGetY(e.hEnt)) : Draw.EntityErase(e.hEnt, 1)
        If LENH = 50 Then Draw.EntityErase(e.hEnt, 1)
        If LENH = 30 Then Draw.EntityErase(e.hEnt, 1) : Draw.Update()
        If LENH = 1 And Draw.EntityGetType(e.hEnt) = dpType.plLine Then
            ' Adding an edge, the reverse of deleting one: the line's ends go to their nearest model
            ' vertices and it joins the edges on layer TIN.
            Dim dau(1), ben(1), k, lopTIN As Integer, d, dmin(1) As Double
            For k = 0 To 1
                dmin(k) = 1.0E+300
                For i = 1 To tPoints
                    ' Squared distance from vertex i to end k, matching drawing X with dinh Y and
                    ' drawing Y with dinh X; the nearest vertex wins, the first on ties.
                    d = (dinh(i).Y - If(k = 0, Draw.LineGetX1(e.hEnt), Draw.LineGetX2(e.hEnt))) ^ 2 + (dinh(i).X - If(k = 0, Draw.LineGetY1(e.hEnt), Draw.LineGetY2(e.hEnt))) ^ 2
                    If d < dmin(k) Then dmin(k) = d : dau(k) = i
                Next
            Next
            ' The line is snapped onto the two chosen vertices, taking their heights as Z.
            Draw.LinePutX1(e.hEnt, dinh(dau(0)).Y) : Draw.LinePutY1(e.hEnt, dinh(dau(0)).X) : Draw.LinePutZ1(e.hEnt, dinh(dau(0)).Z)
            Draw.LinePutX2(e.hEnt, dinh(dau(1)).Y) : Draw.LinePutY2(e.hEnt, dinh(dau(1)).X) : Draw.LinePutZ2(e.hEnt, dinh(dau(1)).Z)
            lopTIN = GetIdLayer("TIN")
            Draw.EntityPutLayerID(e.hEnt, lopTIN)
            ' On each side of the edge (the sign of d, twice the signed area) the vertex joined to both
            ' ends by TIN edges and nearest the edge closes a triangle: any other such vertex lies
            ' outside that triangle.
            dmin(0) = 1.0E+300 : dmin(1) = 1.0E+300
            For i = 1 To tPoints
                ' Cross product of the edge with vertex i, with dau(0) at (0,0) and dau(1) at
                ' (1,0): a vertex at (0,1) gives 1, side 0, and one at (0,-1) gives -1, side 1;
                ' collinear vertices (0) are skipped.
                d = (dinh(dau(1)).X - dinh(dau(0)).X) * (dinh(i).Y - dinh(dau(0)).Y) - (dinh(dau(1)).Y - dinh(dau(0)).Y) * (dinh(i).X - dinh(dau(0)).X)
                k = If(d > 0, 0, 1)
                If d <> 0 And Math.Abs(d) < dmin(k) Then
                    If CoCanh(i, dau(0), lopTIN) And CoCanh(i, dau(1), lopTIN) Then dmin(k) = Math.Abs(d) : ben(k) = i
                End If
            Next
            For k = 0 To 1
                ' A triangle already in the model is not added again.
                For i = 1 To ntri
                    ' Except leaves nothing when all three corners of triangle i are among the new
                    ' three, so the match cancels that side; a side with no vertex found keeps ben
                    ' 0 and adds nothing.
                    If {Tgiac(i).d1, Tgiac(i).d2, Tgiac(i).d3}.Except({CLng(dau(0)), dau(1), ben(k)}).Count = 0 Then ben(k) = 0
                Next
                If ben(k) <> 0 Then
                    ntri = ntri + 1
                    ReDim Preserve Tgiac(ntri)
                    Tgiac(ntri).d1 = dau(0) : Tgiac(ntri).d2 = dau(1) : Tgiac(ntri).d3 = ben(k)
                    ' The contours over the new triangle's span of heights are redrawn, as for deleting.
                    If VELAI = True Then frmVeDmuc.VeBD(Math.Min(dinh(dau(0)).Z, Math.Min(dinh(dau(1)).Z, dinh(ben(k)).Z)), Math.Max(dinh(dau(0)).Z, Math.Max(dinh(dau(1)).Z, dinh(ben(k)).Z)))
                End If
            Next
            ' One redraw after both sides are handled.
            Draw.Update()
        End If
        If LENH = 51 Then
            Dim Z As Double = -10000, x As Integer
            Draw.AddLayer("Docao", 22, 1, 1)
            Draw.AddLayer("diem", 2, 1, 1)
            For i = 1 To ntri
                ' The point is tested in model order (drawing Y, drawing X), and the first
                ' triangle holding it is used.
                ii = InTri(Draw.PointGetY(e.hEnt), Draw.PointGetX(e.hEnt), dinh(Tgiac(i).d1).X, dinh(Tgiac(i).d1).Y, dinh(Tgiac(i).d2).X, dinh(Tgiac(i).d2).Y, dinh(Tgiac(i).d3).X, dinh(Tgiac(i).d3).Y)
                If ii Then
                    Z = HNoiSuy(Draw.PointGetY(e.hEnt), Draw.PointGetX(e.hEnt), dinh(Tgiac(i).d1).X, dinh(Tgiac(i).d1).Y, dinh(Tgiac(i).d1).Z, dinh(Tgiac(i).d2).X, dinh(Tgiac(i).d2).Y, dinh(Tgiac(i).d2).Z, dinh(Tgiac(i).d3).X, dinh(Tgiac(i).d3).Y, dinh(Tgiac(i).d3).Z)
                    ' The height label goes on layer Docao at the point, and the point itself
                    ' takes that height and moves to layer diem; if no triangle holds it, nothing
                    ' is labelled.
                    x = Draw.AddText2(Format(Z, "0.00"), Draw.PointGetX(e.hEnt), Draw.PointGetY(e.hEnt), Z, 6, 0.3, 1, 0, 1)
                    Draw.EntityPutLayerID(x, GetIdLayer("Docao"))
                    Draw.PointPutZ(e.hEnt, Z) : Draw.EntityPutLayerID(e.hEnt, GetIdLayer("diem")) : Draw.Update()
                    Exit For
                End If
            Next

        End If
    End Sub

    Private Sub Draw_EntChange(sender As Object, e As AxVECAD_OCXLib._DVecadEvents_EntChangeEvent) Handles Draw.EntChange
        ' Marks the drawing unsaved so that closing asks first.
        DRAW_CHANGE = True
    End Sub
End Class
