''' <summary>
''' Finds layers and blocks by name in frmDrawing.Draw by walking each list from its first handle
''' until a zero handle, then returns a layer ID, erases a layer's entities, or inserts a block
''' reference.
''' </summary>
Module mdCadApi3
    Public Function GetIdLayer(ByVal NameLayer As String) As Integer
        Dim pLayer As Integer
        pLayer = frmDrawing.Draw.GetFirstLayer
        ' A zero handle ends the list; if no layer matches, the function returns Integer's default
        ' of 0.
        Do While pLayer <> 0
            If frmDrawing.Draw.LayerGetName(pLayer) = NameLayer Then
                GetIdLayer = frmDrawing.Draw.LayerGetID(pLayer)
                Exit Do
            End If
            pLayer = frmDrawing.Draw.GetNextLayer(pLayer)
        Loop

    End Function

    Public Sub DeleteLayer(ByVal LayerName As String)
        Dim pLayer As Integer
        pLayer = frmDrawing.Draw.GetFirstLayer
        ' With no Exit Do, every layer with this name has its entities erased, but the layers
        ' themselves stay in the drawing.
        Do While pLayer <> 0
            If frmDrawing.Draw.LayerGetName(pLayer) = LayerName Then
                Dim pEntity As Integer
                pEntity = frmDrawing.Draw.LayerGetFirstEntity(pLayer)
                Do While pEntity <> 0
                    frmDrawing.Draw.EntityErase(pEntity, 1)
                    pEntity = frmDrawing.Draw.LayerGetNextEntity(pLayer, pEntity)
                Loop
            End If
            pLayer = frmDrawing.Draw.GetNextLayer(pLayer)
        Loop
    End Sub

    Public Sub InsertBlock(ByVal BlockName As String, ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal scale As Double, ByVal angle As Double)
        Dim pBlock As Integer
        Dim pBlockID As Integer
        pBlock = frmDrawing.Draw.GetFirstBlock
        Do While pBlock <> 0
            If frmDrawing.Draw.BlockGetName(pBlock) = BlockName Then
                pBlockID = frmDrawing.Draw.BlockGetID(pBlock)
                frmDrawing.Draw.AddInsBlock(pBlockID, x, y, z, scale, angle)
                ' Only the first block with a matching name is inserted; an unknown name inserts
                ' nothing.
                Exit Sub
            End If
            pBlock = frmDrawing.Draw.GetNextBlock(pBlock)
        Loop
    End Sub

End Module
