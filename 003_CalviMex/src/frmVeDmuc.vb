''' <summary>
''' Contours (Vẽ đường đồng mức): at every multiple of txtHz, traced through the TIN's triangles
''' (dinh/Tgiac in mdTopo, 1..ntri) and drawn as 3D lines at their height on layer DMCAI, the
''' contour layer frmDrawing looks for.
''' </summary>
Public Class frmVeDmuc

    Private Sub btVe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btVe.Click
        Dim i As Integer
        Dim zmin, zmax As Double
        If ntri < 1 Or Val(txtHz.Text) <= 0 Then
            MsgBox("Chưa có mô hình TIN hoặc khoảng cao đều chưa đúng", vbExclamation, "Cảnh báo")
            Exit Sub
        End If
        zmin = dinh(Tgiac(1).d1).Z : zmax = zmin
        For i = 1 To ntri
            For Each d As Long In New Long() {Tgiac(i).d1, Tgiac(i).d2, Tgiac(i).d3}
                If dinh(d).Z < zmin Then zmin = dinh(d).Z
                If dinh(d).Z > zmax Then zmax = dinh(d).Z
            Next
        Next
        VeBD(zmin, zmax)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Redraws the contours whose height lies from zLow to zHigh: the old ones on DMCAI in that
    ''' span are erased first, so a call after a TIN edit replaces them.
    ''' </summary>
    Public Sub VeBD(ByVal zLow As Double, ByVal zHigh As Double)
        Dim hz As Double = Val(txtHz.Text)
        Dim i, j, k, n, ent, IDL As Integer
        Dim z, t As Double
        Dim P(2) As Vertex, X(1), Y(1) As Double
        If hz <= 0 Then Exit Sub
        Dim tt As Integer = frmDrawing.Draw.GetFirstLayer
        Do While tt <> 0
            If frmDrawing.Draw.LayerGetName(tt) = "DMCAI" Then
                ent = frmDrawing.Draw.LayerGetFirstEntity(tt)
                Do While ent <> 0
                    If frmDrawing.Draw.EntityGetType(ent) = dpType.plLine Then
                        z = frmDrawing.Draw.LineGetZ1(ent)
                        If z >= zLow And z <= zHigh Then frmDrawing.Draw.EntityErase(ent, 1)
                    End If
                    ent = frmDrawing.Draw.LayerGetNextEntity(tt, ent)
                Loop
            End If
            tt = frmDrawing.Draw.GetNextLayer(tt)
        Loop
        frmDrawing.Draw.AddLayer("DMCAI", 30, 1, -1)
        IDL = mdCadApi3.GetIdLayer("DMCAI")
        For i = 1 To ntri
            P(0) = dinh(Tgiac(i).d1) : P(1) = dinh(Tgiac(i).d2) : P(2) = dinh(Tgiac(i).d3)
            For k = CInt(Math.Ceiling(zLow / hz)) To CInt(Math.Floor(zHigh / hz))
                z = k * hz
                n = 0
                For j = 0 To 2
                    ' An edge is cut when exactly one end lies below z. A vertex at z then counts
                    ' once, and a flat triangle at z gives no line.
                    If (P(j).Z < z) <> (P((j + 1) Mod 3).Z < z) Then
                        t = (z - P(j).Z) / (P((j + 1) Mod 3).Z - P(j).Z)
                        X(n) = P(j).X + t * (P((j + 1) Mod 3).X - P(j).X)
                        Y(n) = P(j).Y + t * (P((j + 1) Mod 3).Y - P(j).Y)
                        n += 1
                    End If
                Next
                ' A triangle whose top vertex lies at z gives that vertex twice: no line.
                If n = 2 AndAlso (X(0) <> X(1) Or Y(0) <> Y(1)) Then
                    ' dinh keeps drawing Y in X, so the line takes Y first as frmTIN draws edges.
                    ent = frmDrawing.Draw.AddLine(Y(0), X(0), z, Y(1), X(1), z)
                    frmDrawing.Draw.EntityPutLayerID(ent, IDL)
                End If
            Next
        Next
        frmDrawing.Draw.Update()
    End Sub

    Private Sub btThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btThoat.Click
        Me.Close()
    End Sub
End Class
