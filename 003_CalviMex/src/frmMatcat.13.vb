Partial Friend Class frmMatcat
    Inherits System.Windows.Forms.Form

    Dim tuongDac As Boolean
    Dim ViTri() As Integer

    ''' <summary>
    ''' Twin of mdTopo.ReadTINtoDraw for the cross-sections: each triangle of the block named in cboLayerBlockTN
    ''' goes into lstLine3D as its three edges, from slot 1, an edge two triangles share once, with drawing Y in
    ''' x and drawing X in y as the section code reads them. Returns the number of edges stored; if no block
    ''' matches, lstLine3D is left as it is and 0 returned.
    ''' </summary>
    Private Function ReadTINtoMem() As Integer
        Dim i, j, k As Integer
        Dim pEnt, Tent, sEnt As Integer
        pEnt = frmDrawing.Draw.GetFirstBlock
        Do While pEnt <> 0
            If frmDrawing.Draw.BlockGetName(pEnt) = cboLayerBlockTN.Text Then
                If UBound(lstLine3D) < 3 * frmDrawing.Draw.BlockCountEntities(pEnt) Then ReDim lstLine3D(3 * frmDrawing.Draw.BlockCountEntities(pEnt))
                Tent = frmDrawing.Draw.BlockGetFirstPtr(pEnt)
                Do While Tent <> 0
                    sEnt = frmDrawing.Draw.GetEntityByPtr(Tent)
                    For k = 0 To 2
                        i = i + 1
                        lstLine3D(i).x1 = frmDrawing.Draw.PlineGetY(sEnt, k)
                        lstLine3D(i).y1 = frmDrawing.Draw.PlineGetX(sEnt, k)
                        lstLine3D(i).z1 = frmDrawing.Draw.PlineGetZ(sEnt, k)
                        lstLine3D(i).x2 = frmDrawing.Draw.PlineGetY(sEnt, (k + 1) Mod 3)
                        lstLine3D(i).y2 = frmDrawing.Draw.PlineGetX(sEnt, (k + 1) Mod 3)
                        lstLine3D(i).z2 = frmDrawing.Draw.PlineGetZ(sEnt, (k + 1) Mod 3)
                        lstLine3D(i).Code = 0
                        For j = 1 To i - 1
                            If (lstLine3D(j).x1 = lstLine3D(i).x2 And lstLine3D(j).y1 = lstLine3D(i).y2 And lstLine3D(j).x2 = lstLine3D(i).x1 And lstLine3D(j).y2 = lstLine3D(i).y1) Or
                               (lstLine3D(j).x1 = lstLine3D(i).x1 And lstLine3D(j).y1 = lstLine3D(i).y1 And lstLine3D(j).x2 = lstLine3D(i).x2 And lstLine3D(j).y2 = lstLine3D(i).y2) Then i = i - 1 : Exit For
                        Next
                    Next
                    Tent = frmDrawing.Draw.BlockGetNextPtr(pEnt, Tent)
                Loop
                Return i
            End If
            pEnt = frmDrawing.Draw.GetNextBlock(pEnt)
        Loop
    End Function
End Class
