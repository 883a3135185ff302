Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' Raises (or with a negative amount lowers) the height of the picked survey points as the plotting
''' forms drew them: an attribute block at (E, N, H) with its Elev text, or a point at (E, N, H) with
''' its height label on a DOCAO layer.
''' </summary>
Public Class frmZplus
    Private Sub btChon_Click(sender As Object, e As EventArgs) Handles btChon.Click
        Dim dz As Double = Val(txtDz.Text)
        Dim n As Integer = 0
        ' Hidden so the user can pick in the drawing while the editor prompt is active.
        Me.Visible = False
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim psr As PromptSelectionResult = doc.Editor.GetSelection()
        If psr.Status = PromptStatus.OK Then
            Using doclck As DocumentLock = doc.LockDocument
                Using tr As Transaction = doc.Database.TransactionManager.StartTransaction()
                    Dim shift As Matrix3d = Matrix3d.Displacement(New Vector3d(0, 0, dz))
                    For Each id As ObjectId In psr.Value.GetObjectIds()
                        Dim ent As Entity = tr.GetObject(id, OpenMode.ForWrite)
                        If TypeOf ent Is BlockReference Then
                            ' The attributes move with the block; Elev gets the new height.
                            Dim br As BlockReference = ent
                            br.TransformBy(shift)
                            For Each atId As ObjectId In br.AttributeCollection
                                Dim att As AttributeReference = tr.GetObject(atId, OpenMode.ForWrite)
                                If att.Tag = "Elev" Then att.TextString = NewHeight(att.TextString, dz)
                            Next
                            n = n + 1
                        ElseIf TypeOf ent Is DBPoint Then
                            ent.TransformBy(shift)
                            n = n + 1
                        ElseIf TypeOf ent Is DBText AndAlso ent.Layer.ToUpper.EndsWith("DOCAO") Then
                            Dim txt As DBText = ent
                            txt.TransformBy(shift)
                            txt.TextString = NewHeight(txt.TextString, dz)
                        End If
                    Next
                    tr.Commit()
                End Using
            End Using
        End If
        doc.Editor.WriteMessage(vbLf & "Đã sửa cao độ " & n & " điểm." & vbLf)
        Me.Visible = True
    End Sub

    ' The height text plus dz, with as many decimals as the text had.
    Private Function NewHeight(ByVal s As String, ByVal dz As Double) As String
        Dim iPos As Integer = InStr(s, ".")
        Dim sFormat As String = "0"
        If iPos > 0 Then sFormat = "0." & New String("0"c, Len(s) - iPos)
        Return Format(Val(s) + dz, sFormat)
    End Function

    Private Sub btThoat_Click(sender As Object, e As EventArgs) Handles btThoat.Click
        Me.Close()
    End Sub
End Class
