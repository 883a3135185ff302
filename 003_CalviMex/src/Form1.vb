''' <summary>
''' Walks the layers of frmDrawing.Draw from GetFirstLayer through GetNextLayer, and the entities in
''' each layer, until the call returns 0. Each line entity adds one segment to DS_Lines and each
''' polyline adds one segment per pair of neighbouring vertices. Other entity types are skipped. The
''' segments are then passed to MakeTopology, and the segment and area counts are shown.
''' </summary>
Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim n As Integer
        LinesCount = 0
        ' Slot 0 stays unused and segments start at index 1, so LinesCount always equals
        ' UBound(DS_Lines).
        ReDim DS_Lines(0)

        Dim l As Integer
        l = frmDrawing.Draw.GetFirstLayer()
        Do While l <> 0
            Dim ent As Integer
            ent = frmDrawing.Draw.LayerGetFirstEntity(l)
            Do While ent <> 0
                Select Case frmDrawing.Draw.EntityGetType(ent)

                    Case dpType.plLine
                        If LinesCount Mod 1000 = 0 Then Application.DoEvents()
                        LinesCount = LinesCount + 1
                        ReDim Preserve DS_Lines(LinesCount)
                        ' Coordinates are stored swapped: the drawing's Y goes into X and its X
                        ' into Y, for both endpoints.
                        DS_Lines(LinesCount).P1.X = frmDrawing.Draw.LineGetY1(ent)
                        DS_Lines(LinesCount).P1.Y = frmDrawing.Draw.LineGetX1(ent)
                        DS_Lines(LinesCount).P2.X = frmDrawing.Draw.LineGetY2(ent)
                        DS_Lines(LinesCount).P2.Y = frmDrawing.Draw.LineGetX2(ent)
                        ent = frmDrawing.Draw.LayerGetNextEntity(l, ent)

                    Case dpType.plPolyLine
                        ' With k vertices, n runs from 0 to k-2, giving k-1 segments; for example,
                        ' 4 vertices give 3. With fewer than two vertices, the loop body never
                        ' runs.
                        For n = 0 To frmDrawing.Draw.PlineGetNumVers(ent) - 2
                            If LinesCount Mod 1000 = 0 Then Application.DoEvents()
                            ReDim Preserve DS_Lines(UBound(DS_Lines) + 1)
                            LinesCount = LinesCount + 1
                            DS_Lines(LinesCount).P1.X = frmDrawing.Draw.PlineGetY(ent, n)
                            DS_Lines(LinesCount).P1.Y = frmDrawing.Draw.PlineGetX(ent, n)
                            DS_Lines(LinesCount).P2.X = frmDrawing.Draw.PlineGetY(ent, n + 1)
                            DS_Lines(LinesCount).P2.Y = frmDrawing.Draw.PlineGetX(ent, n + 1)
                        Next n

                        ent = frmDrawing.Draw.LayerGetNextEntity(l, ent)

                    Case Else
                        ent = frmDrawing.Draw.LayerGetNextEntity(l, ent)
                End Select

            Loop
            l = frmDrawing.Draw.GetNextLayer(l)
        Loop
        MsgBox(LinesCount)
        MakeTopology(DS_Lines, LinesCount)
        MsgBox(Areascount)

    End Sub
End Class
