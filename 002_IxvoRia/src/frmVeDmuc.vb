Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Draws contour lines at the typed interval through the TIN that TG/S3T last built: mdTopo keeps its
''' vertices in dinh (X north, Y east, as ClsTIN swaps them) and its triangles in Tgiac(1..ntri).
''' Each triangle gives one line per contour level that crosses it, on layer DUONGDONGMUC.
''' </summary>
Public Class frmVeDmuc
    Private Sub btVe_Click(sender As Object, e As EventArgs) Handles btVe.Click
        Dim hz As Double = Val(txtHz.Text)
        If hz <= 0 Then
            MsgBox("Khoảng cao đều phải lớn hơn 0!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Tgiac Is Nothing Or ntri < 1 Then
            MsgBox("Chưa có lưới tam giác: hãy tạo lưới (lệnh TG) trước!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim layerDmuc As String = "DUONGDONGMUC"
        Dim nLine As Integer = 0
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Using doclck As DocumentLock = doc.LockDocument
            Using tr As Transaction = doc.Database.TransactionManager.StartTransaction()
                Dim lt As LayerTable = tr.GetObject(doc.Database.LayerTableId, OpenMode.ForRead)
                If Not lt.Has(layerDmuc) Then
                    Dim ltr As New LayerTableRecord
                    ltr.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 3)
                    ltr.Name = layerDmuc
                    lt.UpgradeOpen()
                    lt.Add(ltr)
                    tr.AddNewlyCreatedDBObject(ltr, True)
                End If
                Dim bt As BlockTable = tr.GetObject(doc.Database.BlockTableId, OpenMode.ForRead)
                Dim ms As BlockTableRecord = tr.GetObject(bt(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                For i As Integer = 1 To ntri
                    Dim v() As mdTopo.Vertex = {dinh(Tgiac(i).d1), dinh(Tgiac(i).d2), dinh(Tgiac(i).d3)}
                    Dim zmin As Double = Math.Min(v(0).Z, Math.Min(v(1).Z, v(2).Z))
                    Dim zmax As Double = Math.Max(v(0).Z, Math.Max(v(1).Z, v(2).Z))
                    Dim z As Double = Math.Ceiling(zmin / hz) * hz
                    Do While z <= zmax
                        ' A level crosses the edges whose ends lie on either side of it (below /
                        ' not below): always none or two edges of a triangle.
                        Dim p As New Point3dCollection
                        For k As Integer = 0 To 2
                            Dim a As mdTopo.Vertex = v(k)
                            Dim b As mdTopo.Vertex = v((k + 1) Mod 3)
                            If (a.Z < z) <> (b.Z < z) Then
                                Dim t As Double = (z - a.Z) / (b.Z - a.Z)
                                p.Add(New Point3d(a.Y + t * (b.Y - a.Y), a.X + t * (b.X - a.X), z))
                            End If
                        Next
                        ' A level through a top or bottom vertex alone gives a single point, no line.
                        If p.Count = 2 AndAlso p(0).DistanceTo(p(1)) > 0 Then
                            Dim ln As New Line(p(0), p(1))
                            ln.SetDatabaseDefaults()
                            ln.Layer = layerDmuc
                            ms.AppendEntity(ln)
                            tr.AddNewlyCreatedDBObject(ln, True)
                            nLine = nLine + 1
                        End If
                        z = z + hz
                    Loop
                Next
                tr.Commit()
            End Using
        End Using
        doc.Editor.WriteMessage(vbLf & "Đã vẽ " & nLine & " đoạn đường đồng mức." & vbLf)
    End Sub

    Private Sub btThoat_Click(sender As Object, e As EventArgs) Handles btThoat.Click
        Me.Close()
    End Sub
End Class
