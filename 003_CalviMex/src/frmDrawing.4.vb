Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form

    '===========================================================================

    '==========================================================================

    Private Sub frmDrawing_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        SetSize(Me)
        Draw.Registration(0) ' CAD control registration code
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

        ' Lays out the drawing and right toolbars once the command window exists.
        frmDrawing_Resize(Me, New System.EventArgs())

        Draw.FileNew()
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Survey Data Processing"
    End Sub

    Private Sub frmDrawing_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        Draw.Left = 30
        Draw.Top = 76
        ' Example: a form 1000 wide gives a drawing 927 wide starting at 30, ending at 957, just
        ' left of the right toolbars at 960.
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
        ' Surface arrays are cut back to index 0 so no triangles survive into the next session.
        ReDim dinh(0) : ReDim Tgiac(0)
        Draw.RecentSave()

        SaveSize(Me)

        Me.Dispose()


    End Sub
    Private Function Xoa_Tgiac(vitrixoa As Integer) As Integer
        ' Shifts entries after vitrixoa down one slot and shrinks the array by one, returning the
        ' new upper bound. Example: UBound 5, delete 2, so entries 3..5 move to 2..4 and 4 is
        ' returned. jj is the class-level counter shared with other code.
        For jj = vitrixoa To UBound(Tgiac) - 1
            Tgiac(jj) = Tgiac(jj + 1)
        Next
        ReDim Preserve Tgiac(UBound(Tgiac) - 1)
        Return UBound(Tgiac)
    End Function

    Private Sub Draw_EntCreate(sender As Object, e As AxVECAD_OCXLib._DVecadEvents_EntCreateEvent) Handles Draw.EntCreate
        ' Any new entity marks the drawing changed, including helper points erased just below, so
        ' closing will still prompt.
        DRAW_CHANGE = True
        If LENH = 20 Or LENH = 21 Then Draw.EntityErase(e.hEnt, 1) : Draw.Update()
        If LENH = 41 Then frmMatcat.ChonGocTuyen(e.hEnt)
        If LENH = 42 Then frmMatcat.ChiCocTrenTuyen(e.hEnt)
        If LENH = 43 Then frmMatcat.VeTuyen(e.hEnt)
        ' Coordinates are read before the point is erased.
        If LENH = 49 Then frmMatcat.VeTracDoc(Draw.PointGetX(e.hEnt), Draw.PointGetY(e.hEnt)) : Draw.EntityErase(e.hEnt, 1)
        If LENH = 50 Then Draw.EntityErase(e.hEnt, 1)
        If LENH = 30 Then Draw.EntityErase(e.hEnt, 1) : Draw.Update()
        If LENH = 51 Then
            Dim Z As Double = -10000, x As Integer
            Draw.AddLayer("Docao", 22, 1, 1)
            Draw.AddLayer("diem", 2, 1, 1)
            ' Triangles are read from index 1; with ntri = 0 nothing is labelled.
            For i = 1 To ntri
                ' The clicked point goes in as (Y, X) while vertices go in as (.X, .Y); keep both
                ' orders together when changing either.
                ii = InTri(Draw.PointGetY(e.hEnt), Draw.PointGetX(e.hEnt), dinh(Tgiac(i).d1).X, dinh(Tgiac(i).d1).Y, dinh(Tgiac(i).d2).X, dinh(Tgiac(i).d2).Y, dinh(Tgiac(i).d3).X, dinh(Tgiac(i).d3).Y)
                If ii Then
                    Z = HNoiSuy(Draw.PointGetY(e.hEnt), Draw.PointGetX(e.hEnt), dinh(Tgiac(i).d1).X, dinh(Tgiac(i).d1).Y, dinh(Tgiac(i).d1).Z, dinh(Tgiac(i).d2).X, dinh(Tgiac(i).d2).Y, dinh(Tgiac(i).d2).Z, dinh(Tgiac(i).d3).X, dinh(Tgiac(i).d3).Y, dinh(Tgiac(i).d3).Z)
                    x = Draw.AddText2(Format(Z, "0.00"), Draw.PointGetX(e.hEnt), Draw.PointGetY(e.hEnt), Z, 6, 0.3, 1, 0, 1)
                    Draw.EntityPutLayerID(x, GetIdLayer("Docao"))
                    Draw.PointPutZ(e.hEnt, Z) : Draw.EntityPutLayerID(e.hEnt, GetIdLayer("diem")) : Draw.Update()
                    ' The first triangle containing the point wins, so a point on a shared edge
                    ' takes that triangle's height. If none contains it, no label is added and the
                    ' point keeps its Z.
                    Exit For
                End If
            Next

        End If
    End Sub

    Private Sub Draw_EntChange(sender As Object, e As AxVECAD_OCXLib._DVecadEvents_EntChangeEvent) Handles Draw.EntChange
        DRAW_CHANGE = True
    End Sub
End Class
