' Draws survey points from the form's grid into the active AutoCAD drawing when the draw button is
' clicked. The handler first clones the named block definitions from Block.dwg into the drawing.
' Then, inside one transaction, it makes sure a text style and five layers exist, reads the label
' alignments and may redefine the point block with attribute definitions. Each grid row then
' becomes either a block reference with filled attributes or separate text and point entities.
' After that comes a symbol chosen by the row's code and, for codes ending in "+", a polyline
' through later rows with the same code. Grid columns are reached through id(k).id after SortIndex
' has run, and the transaction is committed only after the last row.
Imports System.IO
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Partial Friend Class frmRaidiem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads every option from the form's controls before touching the drawing, so a change to the
    ''' form while this runs has no effect. Height and width factor come through Val, which takes
    ''' the leading number with "." as the decimal point whatever the culture. "2.5" gives 2.5,
    ''' while empty or non-numeric text gives 0 and then sizes every label and symbol to zero.
    ''' </summary>
    Private Sub cmdRaidiem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRaidiem.Click
        Dim iTendiemTextAlignHor, iTendiemTextAlignVer As Integer
        Dim iMadiemTextAlignHor, iMadiemTextAlignVer As Integer
        Dim iDocaoTextAlignHor, iDocaoTextAlignVer As Integer
        Dim dEast, dNorth As Double
        ' The combo text is used as a Format pattern for elevations in the Elev attribute, the
        ' Elt/Elp split and the DPS-DOCAO labels. With "0.00", an elevation of 12.3 prints as
        ' "12.30". The elevation under the code symbols ignores this pattern and always uses
        ' "0.000".
        Dim sFormat As String = cbHformat.Text
        Dim dTextWidth As Double = Val(txtWidth.Text)
        Dim dTextHeight As Double = Val(txtHeight.Text)
        ' SortIndex runs before anything else, and every id(k).id column lookup in the row loop
        ' comes after it.
        SortIndex()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        ' The document stays locked until the end of the Using block, so every write below,
        ' including the clone from Block.dwg, happens under this lock. The form is closed while
        ' the lock is still held.
        Using doclck As DocumentLock = doc.LockDocument
            Dim testdb As Database = doc.Database
            Dim acDocMgr1 As Autodesk.AutoCAD.ApplicationServices.DocumentCollection = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager
            Dim ed As Autodesk.AutoCAD.EditorInput.Editor = acDocMgr1.MdiActiveDocument.Editor
            ' db and testdb both come from the active document, so the blocks cloned into db are
            ' the ones the row loop later finds in testdb's block table.
            Dim db As Autodesk.AutoCAD.DatabaseServices.Database = acDocMgr1.MdiActiveDocument.Database
            ' A side database with no default drawing and no document, so that ReadDwgFile can
            ' load Block.dwg into it without opening it in the editor.
            Dim sourceDb As Autodesk.AutoCAD.DatabaseServices.Database = New Autodesk.AutoCAD.DatabaseServices.Database(False, True)
            Try
                ' Copy Dps Symbol into current Drawing
                sourceDb.ReadDwgFile(My.Application.Info.DirectoryPath & "\" & "Block.dwg", System.IO.FileShare.Read, True, "")
                ' Collects the ids of the block definitions to copy. It fills inside a read-only
                ' transaction on the side database, which is disposed before the cloning starts.
                Dim acIdCol As New ObjectIdCollection()

                ' Get the IDs of the objects we want to clone
                Dim tm As Autodesk.AutoCAD.DatabaseServices.TransactionManager = sourceDb.TransactionManager
                Using myT As Transaction = tm.StartTransaction
                    Dim acBlkTbl As BlockTable = tm.GetObject(sourceDb.BlockTableId, OpenMode.ForRead, False)
                    For Each testId As ObjectId In acBlkTbl
                        Dim bdEntity As BlockTableRecord = tm.GetObject(testId, OpenMode.ForRead, False)
                        ' Anonymous blocks and layout records such as model and paper space are
                        ' left out, so only named block definitions are copied.
                        If bdEntity.IsAnonymous = False And bdEntity.IsLayout = False Then
                            acIdCol.Add(testId)
                        End If
                        bdEntity.Dispose()
                    Next
                End Using

                ' Copy the blocks from the block table in
                ' the source database to the block table
                ' in the destination database
                Dim mapping As Autodesk.AutoCAD.DatabaseServices.IdMapping = New Autodesk.AutoCAD.DatabaseServices.IdMapping()
                ' Replace makes a definition of the same name already in the drawing give way to
                ' the one from Block.dwg. The clone runs outside the main transaction below, so
                ' the copied blocks stay even if drawing the points later fails. The Case Else
                ' branch of the row loop inserts these blocks by the row's code.
                sourceDb.WblockCloneObjects(acIdCol, db.BlockTableId, mapping, Autodesk.AutoCAD.DatabaseServices.DuplicateRecordCloning.Replace, False)
            Catch ex As Autodesk.AutoCAD.Runtime.Exception
                ' Only AutoCAD runtime exceptions are caught and written to the command line. Any
                ' other exception type leaves the handler at this point.
                ed.WriteMessage("Error during copy: " & ex.Message)
            End Try
            ' The side database is disposed once the clone is done or has failed. The cloned
            ' definitions now belong to the drawing's own database.
            sourceDb.Dispose()

            ' Every entity and table record below is added through this one transaction. If an
            ' exception leaves the Using block before the Commit at the end, the transaction is
            ' disposed uncommitted and its additions are rolled back.
            Using ts As Transaction = testdb.TransactionManager.StartTransaction()
                Dim teditor As Autodesk.AutoCAD.EditorInput.Editor = doc.Editor
                Dim tstyletable As TextStyleTable
                ' Opened for write because the label style may have to be added. The labels drawn
                ' later look the style up by name in this table, so it has to exist before the row
                ' loop.
                tstyletable = ts.GetObject(testdb.TextStyleTableId, OpenMode.ForWrite)
                Dim ttstyle As New TextStyleTableRecord
                ' The style is created only if missing, so an existing CalviMex-Diemdo keeps its
                ' own font.
                If tstyletable.Has("CalviMex-Diemdo") = False Then
                    ttstyle.Name = "CalviMex-Diemdo"
                    tstyletable.Add(ttstyle)
                    ' The font is set after the record has joined the table but before the
                    ' transaction registers it. Both happen only in the branch where the style was
                    ' missing.
                    ttstyle.Font = New Autodesk.AutoCAD.GraphicsInterface.FontDescriptor("Arial", False, False, 0, 0)
                    ts.AddNewlyCreatedDBObject(ttstyle, True)
                End If
                Dim tableBlock As BlockTable = ts.GetObject(testdb.BlockTableId, OpenMode.ForRead)
                ' Model space is opened once for write. Name, elevation and code texts, points,
                ' symbols and polylines are appended here, while block references in attribute
                ' mode go through a second lookup inside the loop.
                Dim tableBlockRecord As BlockTableRecord = ts.GetObject(tableBlock(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                'Khai bao progress bar
                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ' The maximum is two above the row count, but the loop sets Value only from 1 to
                ' RowCount - 1. With 10 rows the maximum is 11 and the last value shown is 9, so
                ' the bar never fills before it is hidden.
                ProgressBar1.Maximum = Grid.RowCount + 1
                ' The layer table is opened for read and upgraded only when a layer has to be
                ' added. Each of the five DPS layers is created only if missing, so an existing
                ' layer keeps its own color and settings.
                Dim LayerTable As LayerTable = ts.GetObject(testdb.LayerTableId, OpenMode.ForRead)
                Dim layerTendiem As String = "DPS-TENDIEM"
                ' check whether layer exists
                If Not LayerTable.Has(layerTendiem) Then
                    ' A new layer gets its color as an ACI index. Index 7 here, and later 4, 32, 2
                    ' and 7 for the other four layers.
                    Dim LayerTableRecord As New LayerTableRecord
                    LayerTableRecord.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 7)
                    LayerTableRecord.Name = layerTendiem
                    LayerTable.UpgradeOpen()
                    LayerTable.Add(LayerTableRecord)
                    ts.AddNewlyCreatedDBObject(LayerTableRecord, True)
                End If
                ' The nine combo texts map to a pair of integers used later as DBText modes.
                ' Horizontal 0, 1 and 2 are TextLeft, TextCenter and TextRight, and vertical 1, 2
                ' and 3 are TextBottom, TextVerticalMid and TextTop. The texts must match the
                ' combo items exactly. A text that matches no case, or an unchecked box, leaves
                ' both values at 0, which is left and baseline.
                If ChkTendiem.Checked = True Then
                    Select Case cboTendiem.Text
                        Case "Dưới+Trái"
                            iTendiemTextAlignHor = 0
                            iTendiemTextAlignVer = 1
                        Case "Dưới+Giữa"
                            iTendiemTextAlignHor = 1
                            iTendiemTextAlignVer = 1
                        Case "Dưới+Phải"
                            iTendiemTextAlignHor = 2
                            iTendiemTextAlignVer = 1
                        Case "Giữa+Trái"
                            iTendiemTextAlignHor = 0
                            iTendiemTextAlignVer = 2
                        Case "Giữa+Giữa"
                            iTendiemTextAlignHor = 1
                            iTendiemTextAlignVer = 2
                        Case "Giữa+Phải"
                            iTendiemTextAlignHor = 2
                            iTendiemTextAlignVer = 2
                        Case "Trên+Trái"
                            iTendiemTextAlignHor = 0
                            iTendiemTextAlignVer = 3
                        Case "Trên+Giữa"
                            iTendiemTextAlignHor = 1
                            iTendiemTextAlignVer = 3
                        Case "Trên+Phải"
                            iTendiemTextAlignHor = 2
                            iTendiemTextAlignVer = 3
                    End Select
                End If
                Dim layerMadiem As String = "DPS-MADIEM"
                ' check whether layer exists
                If Not LayerTable.Has(layerMadiem) Then
                    Dim LayerTableRecord As New LayerTableRecord
                    LayerTableRecord.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 4)
                    LayerTableRecord.Name = layerMadiem
                    LayerTable.UpgradeOpen()
                    LayerTable.Add(LayerTableRecord)
                    ts.AddNewlyCreatedDBObject(LayerTableRecord, True)
                End If
                ' Same mapping as for the name labels, kept in a separate pair so the code text
                ' can be placed at a different side of the point.
                If ChkMadiem.Checked = True Then
                    Select Case cboMadiem.Text
                        Case "Dưới+Trái"
                            iMadiemTextAlignHor = 0
                            iMadiemTextAlignVer = 1
                        Case "Dưới+Giữa"
                            iMadiemTextAlignHor = 1
                            iMadiemTextAlignVer = 1
                        Case "Dưới+Phải"
                            iMadiemTextAlignHor = 2
                            iMadiemTextAlignVer = 1
                        Case "Giữa+Trái"
                            iMadiemTextAlignHor = 0
                            iMadiemTextAlignVer = 2
                        Case "Giữa+Giữa"
                            iMadiemTextAlignHor = 1
                            iMadiemTextAlignVer = 2
                        Case "Giữa+Phải"
                            iMadiemTextAlignHor = 2
                            iMadiemTextAlignVer = 2
                        Case "Trên+Trái"
                            iMadiemTextAlignHor = 0
                            iMadiemTextAlignVer = 3
                        Case "Trên+Giữa"
                            iMadiemTextAlignHor = 1
                            iMadiemTextAlignVer = 3
                        Case "Trên+Phải"
                            iMadiemTextAlignHor = 2
                            iMadiemTextAlignVer = 3
                    End Select
                End If
                ' check whether layer exists
                Dim layerDocao As String = "DPS-DOCAO"
                If Not LayerTable.Has(layerDocao) Then
                    Dim LayerTableRecord As New LayerTableRecord
                    LayerTableRecord.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 32)
                    LayerTableRecord.Name = layerDocao
                    LayerTable.UpgradeOpen()
                    LayerTable.Add(LayerTableRecord)
                    ts.AddNewlyCreatedDBObject(LayerTableRecord, True)
                End If
                ' Same mapping again for the elevation labels. These values are read only in text
                ' mode, when ChkDocao is checked.
                If ChkDocao.Checked = True Then
                    Select Case cboDocao.Text
                        Case "Dưới+Trái"
                            iDocaoTextAlignHor = 0
                            iDocaoTextAlignVer = 1
                        Case "Dưới+Giữa"
                            iDocaoTextAlignHor = 1
                            iDocaoTextAlignVer = 1
                        Case "Dưới+Phải"
                            iDocaoTextAlignHor = 2
                            iDocaoTextAlignVer = 1
                        Case "Giữa+Trái"
                            iDocaoTextAlignHor = 0
                            iDocaoTextAlignVer = 2
                        Case "Giữa+Giữa"
                            iDocaoTextAlignHor = 1
                            iDocaoTextAlignVer = 2
                        Case "Giữa+Phải"
                            iDocaoTextAlignHor = 2
                            iDocaoTextAlignVer = 2
                        Case "Trên+Trái"
                            iDocaoTextAlignHor = 0
                            iDocaoTextAlignVer = 3
                        Case "Trên+Giữa"
                            iDocaoTextAlignHor = 1
                            iDocaoTextAlignVer = 3
                        Case "Trên+Phải"
                            iDocaoTextAlignHor = 2
                            iDocaoTextAlignVer = 3
                    End Select
                End If
                ' check whether layer exists
                Dim layerDiem As String = "DPS-DIEM"
                ' DPS-DIEM holds the point entities, and DPS-DIAVAT below holds the code symbols,
                ' inserted-block underlines and polylines.
                If Not LayerTable.Has(layerDiem) Then
                    Dim LayerTableRecord As New LayerTableRecord
                    LayerTableRecord.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 2)
                    LayerTableRecord.Name = layerDiem
                    LayerTable.UpgradeOpen()
                    LayerTable.Add(LayerTableRecord)
                    ts.AddNewlyCreatedDBObject(LayerTableRecord, True)
                End If
                Dim layerDiavat As String = "DPS-DIAVAT"
                ' check whether layer exists
                If Not LayerTable.Has(layerDiavat) Then
                    Dim LayerTableRecord As New LayerTableRecord
                    LayerTableRecord.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 7)
                    LayerTableRecord.Name = layerDiavat
                    LayerTable.UpgradeOpen()
                    LayerTable.Add(LayerTableRecord)
                    ts.AddNewlyCreatedDBObject(LayerTableRecord, True)
                End If
                ' Get the Name of Point Style
                Dim sPointName As String = txtNamePoint.Text
                ' In attribute mode, each checked point style rebuilds the block named in
                ' txtNamePoint with its own set of attribute definitions. Every point reference
                ' inserted in the row loop then takes its layout from that block.
                If rdPointAttribute.Checked = True Then     ' Neu duoc chon ve diem theo kieu Block
                    If rdPointStyle1.Checked = True Then
                        ' Tao ham Attribute Ten diem
                        Dim acAttDef As New AttributeDefinition
                        acAttDef.Tag = "Point"
                        acAttDef.Prompt = "Point_Value"
                        ' Name, elevation and code are stacked at 1.1 text heights apart. With a
                        ' height of 2, Point sits at y 2.2, Elev at 0 and Desc at -2.2, relative
                        ' to the insertion point.
                        acAttDef.Position = New Point3d(0, dTextHeight + 0.1 * dTextHeight, 0)
                        ' The definitions take the drawing's current text style rather than the
                        ' CalviMex-Diemdo style made above.
                        acAttDef.TextStyle = testdb.Textstyle
                        acAttDef.Height = dTextHeight
                        ' WidthFactor comes from txtWidth, so a width of 0.8 narrows each
                        ' attribute to 80 percent of its normal width.
                        acAttDef.WidthFactor = dTextWidth
                        acAttDef.Layer = layerTendiem
                        ' Tao ham Attribute Cao do
                        Dim acAttDef2 As New AttributeDefinition
                        acAttDef2.Tag = "Elev"
                        acAttDef2.Prompt = "Elev_Value"
                        acAttDef2.Position = New Point3d(0, 0, 0)
                        acAttDef2.TextStyle = testdb.Textstyle
                        acAttDef2.Height = dTextHeight
                        acAttDef2.WidthFactor = dTextWidth
                        acAttDef2.Layer = layerDocao
                        acAttDef2.HorizontalMode = TextHorizontalMode.TextLeft
                        ' Tao ham attribute Mo ta
                        Dim acAttDef3 As New AttributeDefinition
                        acAttDef3.Tag = "Desc"
                        acAttDef3.Prompt = "Desc_Value"
                        acAttDef3.Position = New Point3d(0, -dTextHeight - 0.1 * dTextHeight, 0)
                        acAttDef3.TextStyle = testdb.Textstyle
                        acAttDef3.Height = dTextHeight
                        acAttDef3.WidthFactor = dTextWidth
                        acAttDef3.Layer = layerMadiem
                        ' Tao Block moi giong Ten diem
                        Dim tableBlock4 As BlockTable = ts.GetObject(testdb.BlockTableId, OpenMode.ForRead)
                        Dim tableBlk4 As New BlockTableRecord
                        ' If a block of this name exists, including one just cloned from
                        ' Block.dwg, it is opened for write, erased records included. Every entity
                        ' it holds is erased, so the new definitions replace its whole content.
                        ' Otherwise the fresh record is named and added to the table, which is
                        ' upgraded to write first.
                        If tableBlock4.Has(sPointName) Then
                            tableBlk4 = ts.GetObject(tableBlock4(sPointName), OpenMode.ForWrite, False, True)
                            Dim oEnt4 As Entity
                            For Each objID4 As ObjectId In tableBlk4
                                oEnt4 = ts.GetObject(objID4, OpenMode.ForWrite)
                                oEnt4.Erase()
                            Next
                        Else
                            'chua co ten nay, tao block moi
                            tableBlk4.Name = sPointName
                            tableBlock4.UpgradeOpen()
                            tableBlock4.Add(tableBlk4)
                            ts.AddNewlyCreatedDBObject(tableBlk4, True)
                        End If
                        ' Each definition is appended to the block and then registered with the
                        ' transaction. The transaction only commits objects registered this way.
                        tableBlk4.AppendEntity(acAttDef)
                        ts.AddNewlyCreatedDBObject(acAttDef, True)
                        tableBlk4.AppendEntity(acAttDef2)
                        ts.AddNewlyCreatedDBObject(acAttDef2, True)
                        tableBlk4.AppendEntity(acAttDef3)
                        ts.AddNewlyCreatedDBObject(acAttDef3, True)
                    End If
                    ' Style 2 splits the elevation into two attributes at the same origin. Elt is
                    ' right-aligned and Elp left-aligned, so the whole part ends and the decimal
                    ' part begins exactly at the insertion point.
                    If rdPointStyle2.Checked = True Then
                        Dim acAttDef5 As New AttributeDefinition     ' Tao ham Attribute Ten diem
                        acAttDef5.Tag = "Point"
                        acAttDef5.Prompt = "Point_Value"
                        acAttDef5.Position = New Point3d(0, dTextHeight + 0.1 * dTextHeight, 0)
                        acAttDef5.TextStyle = testdb.Textstyle
                        acAttDef5.Height = dTextHeight
                        acAttDef5.WidthFactor = dTextWidth
                        acAttDef5.Layer = layerTendiem
                        Dim acAttDef6 As New AttributeDefinition     ' Tao ham Attribute Kieu cao do
                        acAttDef6.Tag = "Elt"
                        acAttDef6.Prompt = "Elt_Value"
                        acAttDef6.Position = New Point3d(0, 0, 0)
                        acAttDef6.TextStyle = testdb.Textstyle
                        acAttDef6.Height = dTextHeight
                        acAttDef6.WidthFactor = dTextWidth
                        acAttDef6.Layer = layerDocao
                        acAttDef6.HorizontalMode = TextHorizontalMode.TextRight
                        Dim acAttDef7 As New AttributeDefinition ' Tao ham Attribute Phan thap phan
                        acAttDef7.Tag = "Elp"
                        acAttDef7.Prompt = "Elp_Value"
                        acAttDef7.Position = New Point3d(0, 0, 0)
                        acAttDef7.TextStyle = testdb.Textstyle
                        acAttDef7.Height = dTextHeight
                        acAttDef7.WidthFactor = dTextWidth
                        acAttDef7.Layer = layerDocao
                        acAttDef7.HorizontalMode = TextHorizontalMode.TextLeft
                        ' Tao ham attribute Mo ta
                        Dim acAttDef8 As New AttributeDefinition
                        acAttDef8.Tag = "Desc"
                        acAttDef8.Prompt = "Desc_Value"
                        acAttDef8.Position = New Point3d(0, -dTextHeight - 0.1 * dTextHeight, 0)
                        acAttDef8.TextStyle = testdb.Textstyle
                        acAttDef8.Height = dTextHeight
                        acAttDef8.WidthFactor = dTextWidth
                        acAttDef8.Layer = layerMadiem
                        ' Tao Block moi giong Ten diem
                        Dim tableBlock5 As BlockTable = ts.GetObject(testdb.BlockTableId, OpenMode.ForRead)
                        Dim tableBlk5 As New BlockTableRecord
                        If tableBlock5.Has(sPointName) Then
                            tableBlk5 = ts.GetObject(tableBlock5(sPointName), OpenMode.ForWrite, False, True)
                            Dim oEnt5 As Entity
                            For Each objID5 As ObjectId In tableBlk5
                                oEnt5 = ts.GetObject(objID5, OpenMode.ForWrite)
                                oEnt5.Erase()
                            Next
                        Else
                            'chua co ten nay, tao block moi
                            tableBlk5.Name = sPointName
                            tableBlock5.UpgradeOpen()
                            tableBlock5.Add(tableBlk5)
                            ts.AddNewlyCreatedDBObject(tableBlk5, True)
                        End If
                        tableBlk5.AppendEntity(acAttDef5)
                        ts.AddNewlyCreatedDBObject(acAttDef5, True)
                        tableBlk5.AppendEntity(acAttDef6)
                        ts.AddNewlyCreatedDBObject(acAttDef6, True)
                        tableBlk5.AppendEntity(acAttDef7)
                        ts.AddNewlyCreatedDBObject(acAttDef7, True)
                        tableBlk5.AppendEntity(acAttDef8)
                        ts.AddNewlyCreatedDBObject(acAttDef8, True)
                    End If
                    ' Style 3 uses the same four tags as style 2, but Elp also takes TextTop. The
                    ' decimal part therefore hangs with its top at the insertion point, below and
                    ' to the right of the whole part.
                    If rdPointStyle3.Checked = True Then
                        Dim acAttDef9 As New AttributeDefinition     ' Tao ham Attribute Ten diem
                        acAttDef9.Tag = "Point"
                        acAttDef9.Prompt = "Point_Value"
                        acAttDef9.Position = New Point3d(0, dTextHeight + 0.1 * dTextHeight, 0)
                        acAttDef9.TextStyle = testdb.Textstyle
                        acAttDef9.Height = dTextHeight
                        acAttDef9.WidthFactor = dTextWidth
                        acAttDef9.Layer = layerTendiem
                        Dim acAttDef10 As New AttributeDefinition     ' Tao ham Attribute Kieu cao do
                        acAttDef10.Tag = "Elt"
                        acAttDef10.Prompt = "Elt_Value"
                        acAttDef10.Position = New Point3d(0, 0, 0)
                        acAttDef10.TextStyle = testdb.Textstyle
                        acAttDef10.Height = dTextHeight
                        acAttDef10.WidthFactor = dTextWidth
                        acAttDef10.Layer = layerDocao
                        acAttDef10.HorizontalMode = TextHorizontalMode.TextRight
                        Dim acAttDef11 As New AttributeDefinition ' Tao ham Attribute Phan thap phan
                        acAttDef11.Tag = "Elp"
                        acAttDef11.Prompt = "Elp_Value"
                        acAttDef11.Position = New Point3d(0, 0, 0)
                        acAttDef11.TextStyle = testdb.Textstyle
                        acAttDef11.Height = dTextHeight
                        acAttDef11.WidthFactor = dTextWidth
                        acAttDef11.Layer = layerDocao
                        acAttDef11.HorizontalMode = TextHorizontalMode.TextLeft
                        acAttDef11.VerticalMode = Autodesk.AutoCAD.DatabaseServices.TextVerticalMode.TextTop
                        ' Tao ham attribute Mo ta
                        Dim acAttDef12 As New AttributeDefinition
                        acAttDef12.Tag = "Desc"
                        acAttDef12.Prompt = "Desc_Value"
                        acAttDef12.Position = New Point3d(0, -dTextHeight - 0.1 * dTextHeight, 0)
                        acAttDef12.TextStyle = testdb.Textstyle
                        acAttDef12.Height = dTextHeight
                        acAttDef12.WidthFactor = dTextWidth
                        acAttDef12.Layer = layerMadiem
                        ' Tao Block moi giong Ten diem
                        Dim tableBlock6 As BlockTable = ts.GetObject(testdb.BlockTableId, OpenMode.ForRead)
                        Dim tableBlk6 As New BlockTableRecord
                        If tableBlock6.Has(sPointName) Then
                            tableBlk6 = ts.GetObject(tableBlock6(sPointName), OpenMode.ForWrite, False, True)
                            Dim oEnt6 As Entity
                            For Each objID6 As ObjectId In tableBlk6
                                oEnt6 = ts.GetObject(objID6, OpenMode.ForWrite)
                                oEnt6.Erase()
                            Next
                        Else
                            'chua co ten nay, tao block moi
                            tableBlk6.Name = sPointName
                            tableBlock6.UpgradeOpen()
                            tableBlock6.Add(tableBlk6)
                            ts.AddNewlyCreatedDBObject(tableBlk6, True)
                        End If
                        tableBlk6.AppendEntity(acAttDef9)
                        ts.AddNewlyCreatedDBObject(acAttDef9, True)
                        tableBlk6.AppendEntity(acAttDef10)
                        ts.AddNewlyCreatedDBObject(acAttDef10, True)
                        tableBlk6.AppendEntity(acAttDef11)
                        ts.AddNewlyCreatedDBObject(acAttDef11, True)
                        tableBlk6.AppendEntity(acAttDef12)
                        ts.AddNewlyCreatedDBObject(acAttDef12, True)
                    End If
                End If

                ' Row i - 1 is read on pass i, so rows 0 through RowCount - 2 are drawn and the
                ' last grid row is never drawn by this loop. The polyline scan further down does
                ' reach it.
                For i = 1 To Grid.RowCount - 1
                    ProgressBar1.Value = i
                    ' sMadiem and sMadiavat restart empty on each row, but tvdiem is only assigned
                    ' when the row passes the check below. The second check repeats that condition
                    ' before using it.
                    Dim sMadiem As String = ""
                    Dim sMadiavat As String = ""
                    Dim tvdiem As Point3d
                    ' Name, north and east must all be present for the point and its labels to be
                    ' drawn. The code handling from the ChkMadiem test onward sits outside this
                    ' check and repeats it before handling the row's code.
                    If Grid.Rows(i - 1).Cells(id(0).id).Value <> Nothing And Grid.Rows(i - 1).Cells(id(1).id).Value <> Nothing And Grid.Rows(i - 1).Cells(id(2).id).Value <> Nothing Then
                        ' Column id(0) gives the point name, id(1) north, id(2) east, id(3)
                        ' elevation and id(4) the code. North becomes Y and east becomes X of the
                        ' point.
                        sMadiem = Trim(Grid.Rows(i - 1).Cells(id(0).id).Value)
                        dNorth = Val(Grid.Rows(i - 1).Cells(id(1).id).Value)
                        dEast = Val(Grid.Rows(i - 1).Cells(id(2).id).Value)
                        ' H holds this row's elevation and is read again by the attribute text,
                        ' the Elt/Elp split and the symbol labels. Val gives 0 for a blank
                        ' elevation cell.
                        H = Val(Grid.Rows(i - 1).Cells(id(3).id).Value)
                        sMadiavat = Trim(Grid.Rows(i - 1).Cells(id(4).id).Value)
                        ' The point is placed at elevation H when the elevation cell holds a
                        ' value, and at z 0 otherwise.
                        If Grid.Rows(i - 1).Cells(id(3).id).Value <> Nothing Then
                            tvdiem = New Point3d(dEast, dNorth, H)
                        Else
                            tvdiem = New Point3d(dEast, dNorth, 0)
                        End If
                        If rdPointAttribute.Checked = True Then    ' Neu duoc chon ve diem theo kieu Block
                            Dim bname As String = sPointName
                            Dim btr As BlockTable
                            Dim ms As BlockTableRecord
                            ' ObjectId.GetObject opens through the top transaction, which is ts
                            ' here, so these objects are committed or rolled back with everything
                            ' else.
                            btr = TryCast(testdb.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)
                            ms = TryCast(btr(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite), BlockTableRecord)
                            ' If no block has the point style name, for example when no style was
                            ' checked and the name matches nothing, the row gets no point
                            ' reference. The code handling below still runs.
                            If btr.Has(sPointName) Then
                                Dim bd4 As BlockTableRecord
                                bd4 = TryCast(btr(bname).GetObject(OpenMode.ForRead), BlockTableRecord)
                                Dim br4 As New BlockReference(tvdiem, bd4.ObjectId)
                                ms.AppendEntity(br4)
                                ts.AddNewlyCreatedDBObject(br4, True)
                                ' Walks the definition's entities and turns each non-constant
                                ' attribute definition into an attribute reference on br4.
                                ' Constant attributes are skipped because their text shows from
                                ' the block itself.
                                For Each objID4 As ObjectId In bd4
                                    Dim dbObj4 As DBObject = objID4.GetObject(OpenMode.ForRead)
                                    Dim acAttDef4 As AttributeDefinition = TryCast(dbObj4, AttributeDefinition)
                                    If Not acAttDef4 Is Nothing AndAlso acAttDef4.Constant = False Then
                                        Dim att4 As New AttributeReference
                                        ' SetAttributeFromBlock copies the definition's text
                                        ' settings and moves them by the reference's transform. A
                                        ' Point definition at (0, 2.2) on a reference at (100,
                                        ' 200, 5) lands at (100, 202.2, 5).
                                        att4.SetAttributeFromBlock(acAttDef4, br4.BlockTransform)
                                        If rdPointStyle1.Checked = True Then
                                            acAttDef4.TextStyle = tstyletable("CalviMex-Diemdo")
                                            If acAttDef4.Tag = "Point" Then att4.TextString = sMadiem
                                            ' Each style fills only the tags it knows, and tags
                                            ' that match none keep the definition's default text.
                                            ' With pattern "0.00" and H of 12.3, Elev shows
                                            ' "12.30".
                                            If acAttDef4.Tag = "Elev" Then att4.TextString = Format(H, sFormat)
                                            If acAttDef4.Tag = "Desc" Then att4.TextString = sMadiavat
                                        End If
                                        If rdPointStyle2.Checked = True Then
                                            acAttDef4.TextStyle = tstyletable("CalviMex-Diemdo")
                                            If acAttDef4.Tag = "Point" Then att4.TextString = sMadiem
                                            Dim str4 As String = Format(H, sFormat)
                                            ' The split looks for the current culture's decimal
                                            ' separator in the formatted text. With "12.30", iPos4
                                            ' is 3, so Elp gets ".30" and Elt gets "12". With no
                                            ' separator, as in "12", iPos4 becomes 3, Elt gets
                                            ' "12" and Elp is empty.
                                            Dim iPos4 As Integer = InStr(1, str4, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, CompareMethod.Text)
                                            If iPos4 = 0 Then iPos4 = Len(str4) + 1
                                            Dim tphan4 As String = Mid(str4, iPos4, Len(str4))

                                            ' The whole part is the text of str4 before the
                                            ' decimal point, so 12.34 gives 12.
                                            If acAttDef4.Tag = "Elt" Then att4.TextString = Mid(str4, 1, iPos4 - 1)
                                            If acAttDef4.Tag = "Elp" Then att4.TextString = tphan4
                                            If acAttDef4.Tag = "Desc" Then att4.TextString = sMadiavat
                                        End If
                                        If rdPointStyle3.Checked = True Then
                                            acAttDef4.TextStyle = tstyletable("CalviMex-Diemdo")
                                            If acAttDef4.Tag = "Point" Then att4.TextString = sMadiem

                                            Dim str4 As String = Format(H, sFormat)
                                            Dim iPos4 As Integer = InStr(1, str4, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, CompareMethod.Text)
                                            If iPos4 = 0 Then iPos4 = Len(str4) + 1
                                            ' In style 3 the decimal part starts one past the
                                            ' separator and the whole part runs through it.
                                            ' "12.30" gives Elt "12." and Elp "30", and "12" gives
                                            ' Elt "12" and an empty Elp.
                                            Dim tphan4 As String = Mid(str4, iPos4 + 1, Len(str4))

                                            If acAttDef4.Tag = "Elt" Then att4.TextString = Mid(str4, 1, iPos4)
                                            If acAttDef4.Tag = "Elp" Then att4.TextString = tphan4
                                            If acAttDef4.Tag = "Desc" Then att4.TextString = sMadiavat
                                        End If
                                        ' The attribute reference is added to the block
                                        ' reference's collection before it is registered with the
                                        ' transaction.
                                        br4.AttributeCollection.AppendAttribute(att4)
                                        ts.AddNewlyCreatedDBObject(att4, True)
                                    End If
                                Next
                            End If

                        Else        'Neu ve theo kieu Text thong thuong
                            ' Text mode adds separate name text, elevation text and a point, each
                            ' only when its box is checked. Each goes on its own layer in the
                            ' CalviMex-Diemdo style.
                            If ChkTendiem.Checked = True Then
                                Using acText As New DBText
                                    acText.SetDatabaseDefaults()
                                    acText.Position = tvdiem
                                    acText.HorizontalMode = iTendiemTextAlignHor
                                    acText.VerticalMode = iTendiemTextAlignVer
                                    ' Position and AlignmentPoint are both set to the point.
                                    ' Whichever one AutoCAD uses for the chosen alignment, the
                                    ' text is anchored there, including left and baseline, where
                                    ' Position is the one used.
                                    acText.AlignmentPoint = tvdiem
                                    acText.Height = dTextHeight
                                    acText.WidthFactor = dTextWidth
                                    acText.Layer = layerTendiem
                                    acText.TextString = Trim(Grid.Rows(i - 1).Cells(id(0).id).Value)
                                    acText.TextStyle = tstyletable("CalviMex-Diemdo")
                                    tableBlockRecord.AppendEntity(acText)
                                    ts.AddNewlyCreatedDBObject(acText, True)
                                End Using
                            End If
                            If ChkDocao.Checked = True Then
                                Using acText4 As New DBText        'Them do cao vao ban ve
                                    acText4.SetDatabaseDefaults()
                                    acText4.Position = tvdiem
                                    acText4.HorizontalMode = iDocaoTextAlignHor
                                    acText4.VerticalMode = iDocaoTextAlignVer
                                    acText4.AlignmentPoint = tvdiem
                                    acText4.Height = dTextHeight
                                    acText4.WidthFactor = dTextWidth
                                    acText4.Layer = layerDocao
                                    ' The elevation text reads the cell again and formats it with
                                    ' the chosen pattern. A blank cell therefore prints as zero,
                                    ' such as "0.00".
                                    acText4.TextString = Trim(Format(Val(Grid.Rows(i - 1).Cells(id(3).id).Value), sFormat))
                                    acText4.TextStyle = tstyletable("CalviMex-Diemdo")
                                    tableBlockRecord.AppendEntity(acText4)
                                    ts.AddNewlyCreatedDBObject(acText4, True)
                                End Using
                            End If
                            If ChkDiem.Checked = True Then     'Them diem vao ban ve
                                Using acDbPoint1 As New DBPoint
                                    acDbPoint1.SetDatabaseDefaults()
                                    acDbPoint1.Position = tvdiem
                                    acDbPoint1.Layer = layerDiem
                                    ' PDMODE and PDSIZE are drawing-wide settings, so setting them
                                    ' on each point changes how every point in the drawing is
                                    ' displayed, not only this one.
                                    testdb.Pdmode = 32
                                    testdb.Pdsize = 0.2
                                    tableBlockRecord.AppendEntity(acDbPoint1)
                                    ts.AddNewlyCreatedDBObject(acDbPoint1, True)
                                End Using
                            End If
                        End If
                    End If
                    ' Code symbols and polyline runs are drawn only when ChkMadiem is checked or
                    ' attribute mode is on, and only for rows with a name, north, east and a
                    ' non-empty code.
                    If (ChkMadiem.Checked = True Or rdPointAttribute.Checked = True) And Grid.Rows(i - 1).Cells(id(0).id).Value <> Nothing And Grid.Rows(i - 1).Cells(id(1).id).Value <> Nothing And Grid.Rows(i - 1).Cells(id(2).id).Value <> Nothing Then
                        If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                            ' The code is taken here without Trim, so Select Case and the "+" test
                            ' below see any leading or trailing spaces in the cell.
                            sMadiavat = Grid.Rows(i - 1).Cells(id(4).id).Value.ToString
                            ' In attribute mode the code already appears through the Desc
                            ' attribute, so the separate code text is drawn only in text mode.
                            If rdPointAttribute.Checked = False Then
                                Using acText3 As New DBText
                                    acText3.SetDatabaseDefaults()
                                    acText3.Position = tvdiem
                                    acText3.HorizontalMode = iMadiemTextAlignHor
                                    acText3.VerticalMode = iMadiemTextAlignVer
                                    acText3.AlignmentPoint = tvdiem
                                    acText3.Height = dTextHeight
                                    acText3.WidthFactor = dTextWidth
                                    acText3.TextString = Trim(Grid.Rows(i - 1).Cells(id(4).id).Value)
                                    acText3.Layer = layerMadiem
                                    acText3.TextStyle = tstyletable("CalviMex-Diemdo")
                                    tableBlockRecord.AppendEntity(acText3)
                                    ts.AddNewlyCreatedDBObject(acText3, True)
                                End Using
                            End If
                            ' An exact code picks a built-in symbol. Each of these symbols is
                            ' followed by an underline with the point name above it and the
                            ' elevation below it. Any other code tries to insert a block of that
                            ' name.
                            Select Case sMadiavat
                                Case "MTG"
                                    ' A closed triangle around the point. With height 2 at east
                                    ' 100 and north 200, the apex is at (100, 201.1) and the base
                                    ' corners are at (99.08, 199.486) and (100.92, 199.486).
                                    ' Vertices are inserted at index 0, so they are stored in
                                    ' reverse order.
                                    Using PolyLine1 As New Polyline()
                                        'Add to polyline
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast, dNorth + 0.55 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast - 0.46 * dTextHeight, dNorth - 0.257 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast + 0.46 * dTextHeight, dNorth - 0.257 * dTextHeight), 0, 0, 0)
                                        PolyLine1.Closed = True
                                        PolyLine1.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(PolyLine1)
                                        ts.AddNewlyCreatedDBObject(PolyLine1, True)
                                    End Using
                                    ' min sets the underline length in text heights. With name
                                    ' "P12" and H of 5.5, "5.500" has 5 characters, more than the
                                    ' name's 3. min then becomes the length of "5.50", which is 4,
                                    ' minus 1, giving 3.
                                    Dim min As Integer
                                    min = Len(sMadiem)
                                    If min < Len(Format(H, "0.000")) Then min = Len(Format(H, "0.00"))
                                    min = min - 1
                                    ' The underline starts one text height east of the point. With
                                    ' height 2, east 100 and min 3, it runs from 102 to 108 at the
                                    ' point's north, at z 0.
                                    Dim acLine4 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + dTextHeight, dNorth, 0), New Point3d(dEast + dTextHeight + min * dTextHeight, dNorth, 0))
                                    acLine4.SetDatabaseDefaults()
                                    acLine4.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine4)
                                    ts.AddNewlyCreatedDBObject(acLine4, True)
                                    Using acText5 As New DBText
                                        acText5.SetDatabaseDefaults()
                                        acText5.Position = tvdiem
                                        acText5.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText5.VerticalMode = TextVerticalMode.TextBottom
                                        ' Both labels are centred on the underline's midpoint,
                                        ' east + h + min·h/2, which is 105 in the example. The
                                        ' name sits with its bottom a quarter height above the
                                        ' line, and the elevation below with its top a quarter
                                        ' height under it.
                                        acText5.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth + dTextHeight / 4, H)
                                        acText5.Height = dTextHeight
                                        acText5.WidthFactor = dTextWidth
                                        acText5.TextString = sMadiem
                                        acText5.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText5)
                                        ts.AddNewlyCreatedDBObject(acText5, True)
                                    End Using
                                    Using acText6 As New DBText             ' ghi do cao
                                        acText6.SetDatabaseDefaults()
                                        acText6.Position = tvdiem
                                        acText6.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText6.VerticalMode = TextVerticalMode.TextTop
                                        acText6.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth - dTextHeight / 4, H)
                                        acText6.Height = dTextHeight
                                        acText6.WidthFactor = dTextWidth
                                        ' The elevation under the symbol always has three
                                        ' decimals, whatever pattern was chosen in cbHformat.
                                        acText6.TextString = Format(H, "0.000")
                                        acText6.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText6)
                                        ts.AddNewlyCreatedDBObject(acText6, True)
                                    End Using
                                ' A square 0.8 heights wide centred on the point, with four ticks
                                ' from 0.4 to 0.8 heights out along each axis. With height 2 at
                                ' (100, 200), the square spans 99.2 to 100.8 and the east tick
                                ' runs from 100.8 to 101.6.
                                Case "DC"
                                    Using PolyLine1 As New Polyline()
                                        'Add to polyline
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast + 0.4 * dTextHeight, dNorth - 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast - 0.4 * dTextHeight, dNorth - 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast - 0.4 * dTextHeight, dNorth + 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast + 0.4 * dTextHeight, dNorth + 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.Closed = True
                                        PolyLine1.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(PolyLine1)
                                        ts.AddNewlyCreatedDBObject(PolyLine1, True)
                                    End Using
                                    ' The four ticks all start on the square's or circle's edge
                                    ' and extend one more 0.4 heights outward, east, north, west
                                    ' and south.
                                    Dim acLine1 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast + 0.8 * dTextHeight, dNorth, 0))
                                    acLine1.SetDatabaseDefaults()
                                    acLine1.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine1)
                                    ts.AddNewlyCreatedDBObject(acLine1, True)
                                    Dim acLine3 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth + 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth + 0.8 * dTextHeight, 0))
                                    acLine3.SetDatabaseDefaults()
                                    acLine3.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine3)
                                    ts.AddNewlyCreatedDBObject(acLine3, True)

                                    Dim acLine2 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast - 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast - 0.8 * dTextHeight, dNorth, 0))
                                    acLine2.SetDatabaseDefaults()
                                    acLine2.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine2)
                                    ts.AddNewlyCreatedDBObject(acLine2, True)
                                    Dim acLine4 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth - 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth - 0.8 * dTextHeight, 0))
                                    acLine4.SetDatabaseDefaults()
                                    acLine4.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine4)
                                    ts.AddNewlyCreatedDBObject(acLine4, True)
                                    Dim min As Integer
                                    min = Len(sMadiem)
                                    If min < Len(Format(H, "0.000")) Then min = Len(Format(H, "0.00"))
                                    min = min - 1
                                    Dim acLine5 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + dTextHeight, dNorth, 0), New Point3d(dEast + dTextHeight + min * dTextHeight, dNorth, 0))
                                    acLine5.SetDatabaseDefaults()
                                    acLine5.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine5)
                                    ts.AddNewlyCreatedDBObject(acLine5, True)
                                    Using acText5 As New DBText
                                        acText5.SetDatabaseDefaults()
                                        acText5.Position = tvdiem
                                        acText5.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText5.VerticalMode = TextVerticalMode.TextBottom
                                        acText5.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth + dTextHeight / 4, H)
                                        acText5.Height = dTextHeight
                                        acText5.WidthFactor = dTextWidth
                                        acText5.TextString = sMadiem
                                        acText5.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText5)
                                        ts.AddNewlyCreatedDBObject(acText5, True)
                                    End Using
                                    Using acText6 As New DBText             ' ghi do cao
                                        acText6.SetDatabaseDefaults()
                                        acText6.Position = tvdiem
                                        acText6.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText6.VerticalMode = TextVerticalMode.TextTop
                                        acText6.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth - dTextHeight / 4, H)
                                        acText6.Height = dTextHeight
                                        acText6.WidthFactor = dTextWidth
                                        acText6.TextString = Format(H, "0.000")
                                        acText6.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText6)
                                        ts.AddNewlyCreatedDBObject(acText6, True)
                                    End Using
                                ' MCS draws the same square, ticks, underline and labels as DC,
                                ' with no difference in geometry.
                                Case "MCS"
                                    Using PolyLine1 As New Polyline()
                                        'Add to polyline
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast + 0.4 * dTextHeight, dNorth - 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast - 0.4 * dTextHeight, dNorth - 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast - 0.4 * dTextHeight, dNorth + 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast + 0.4 * dTextHeight, dNorth + 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.Closed = True
                                        PolyLine1.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(PolyLine1)
                                        ts.AddNewlyCreatedDBObject(PolyLine1, True)
                                    End Using
                                    Dim acLine1 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast + 0.8 * dTextHeight, dNorth, 0))
                                    acLine1.SetDatabaseDefaults()
                                    acLine1.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine1)
                                    ts.AddNewlyCreatedDBObject(acLine1, True)
                                    Dim acLine3 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth + 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth + 0.8 * dTextHeight, 0))
                                    acLine3.SetDatabaseDefaults()
                                    acLine3.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine3)
                                    ts.AddNewlyCreatedDBObject(acLine3, True)

                                    Dim acLine2 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast - 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast - 0.8 * dTextHeight, dNorth, 0))
                                    acLine2.SetDatabaseDefaults()
                                    acLine2.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine2)
                                    ts.AddNewlyCreatedDBObject(acLine2, True)
                                    Dim acLine4 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth - 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth - 0.8 * dTextHeight, 0))
                                    acLine4.SetDatabaseDefaults()
                                    acLine4.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine4)
                                    ts.AddNewlyCreatedDBObject(acLine4, True)
                                    Dim min As Integer
                                    min = Len(sMadiem)
                                    If min < Len(Format(H, "0.000")) Then min = Len(Format(H, "0.00"))
                                    min = min - 1
                                    Dim acLine5 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + dTextHeight, dNorth, 0), New Point3d(dEast + dTextHeight + min * dTextHeight, dNorth, 0))
                                    acLine5.SetDatabaseDefaults()
                                    acLine5.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine5)
                                    ts.AddNewlyCreatedDBObject(acLine5, True)
                                    Using acText5 As New DBText
                                        acText5.SetDatabaseDefaults()
                                        acText5.Position = tvdiem
                                        acText5.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText5.VerticalMode = TextVerticalMode.TextBottom
                                        acText5.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth + dTextHeight / 4, H)
                                        acText5.Height = dTextHeight
                                        acText5.WidthFactor = dTextWidth
                                        acText5.TextString = sMadiem
                                        acText5.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText5)
                                        ts.AddNewlyCreatedDBObject(acText5, True)
                                    End Using
                                    Using acText6 As New DBText             ' ghi do cao
                                        acText6.SetDatabaseDefaults()
                                        acText6.Position = tvdiem
                                        acText6.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText6.VerticalMode = TextVerticalMode.TextTop
                                        acText6.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth - dTextHeight / 4, H)
                                        acText6.Height = dTextHeight
                                        acText6.WidthFactor = dTextWidth
                                        acText6.TextString = Format(H, "0.000")
                                        acText6.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText6)
                                        ts.AddNewlyCreatedDBObject(acText6, True)
                                    End Using
                                ' MOC also repeats the DC figure unchanged.
                                Case "MOC"
                                    Using PolyLine1 As New Polyline()
                                        'Add to polyline
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast + 0.4 * dTextHeight, dNorth - 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast - 0.4 * dTextHeight, dNorth - 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast - 0.4 * dTextHeight, dNorth + 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.AddVertexAt(0, New Point2d(dEast + 0.4 * dTextHeight, dNorth + 0.4 * dTextHeight), 0, 0, 0)
                                        PolyLine1.Closed = True
                                        PolyLine1.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(PolyLine1)
                                        ts.AddNewlyCreatedDBObject(PolyLine1, True)
                                    End Using
                                    Dim acLine1 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast + 0.8 * dTextHeight, dNorth, 0))
                                    acLine1.SetDatabaseDefaults()
                                    acLine1.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine1)
                                    ts.AddNewlyCreatedDBObject(acLine1, True)
                                    Dim acLine3 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth + 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth + 0.8 * dTextHeight, 0))
                                    acLine3.SetDatabaseDefaults()
                                    acLine3.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine3)
                                    ts.AddNewlyCreatedDBObject(acLine3, True)

                                    Dim acLine2 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast - 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast - 0.8 * dTextHeight, dNorth, 0))
                                    acLine2.SetDatabaseDefaults()
                                    acLine2.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine2)
                                    ts.AddNewlyCreatedDBObject(acLine2, True)
                                    Dim acLine4 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth - 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth - 0.8 * dTextHeight, 0))
                                    acLine4.SetDatabaseDefaults()
                                    acLine4.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine4)
                                    ts.AddNewlyCreatedDBObject(acLine4, True)
                                    Dim min As Integer
                                    min = Len(sMadiem)
                                    If min < Len(Format(H, "0.000")) Then min = Len(Format(H, "0.00"))
                                    min = min - 1
                                    Dim acLine5 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + dTextHeight, dNorth, 0), New Point3d(dEast + dTextHeight + min * dTextHeight, dNorth, 0))
                                    acLine5.SetDatabaseDefaults()
                                    acLine5.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine5)
                                    ts.AddNewlyCreatedDBObject(acLine5, True)
                                    Using acText5 As New DBText
                                        acText5.SetDatabaseDefaults()
                                        acText5.Position = tvdiem
                                        acText5.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText5.VerticalMode = TextVerticalMode.TextBottom
                                        acText5.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth + dTextHeight / 4, H)
                                        acText5.Height = dTextHeight
                                        acText5.WidthFactor = dTextWidth
                                        acText5.TextString = sMadiem
                                        acText5.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText5)
                                        ts.AddNewlyCreatedDBObject(acText5, True)
                                    End Using
                                    Using acText6 As New DBText             ' ghi do cao
                                        acText6.SetDatabaseDefaults()
                                        acText6.Position = tvdiem
                                        acText6.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText6.VerticalMode = TextVerticalMode.TextTop
                                        acText6.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth - dTextHeight / 4, H)
                                        acText6.Height = dTextHeight
                                        acText6.WidthFactor = dTextWidth
                                        acText6.TextString = Format(H, "0.000")
                                        acText6.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText6)
                                        ts.AddNewlyCreatedDBObject(acText6, True)
                                    End Using
                                ' A circle of radius 0.4 heights takes the place of the square,
                                ' with the same ticks, underline and labels. With height 2, the
                                ' radius is 0.8.
                                Case "CP"
                                    Using Circle1 As New Circle
                                        Circle1.Center = New Point3d(dEast, dNorth, 0)
                                        Circle1.Radius = 0.4 * dTextHeight
                                        Circle1.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(Circle1)
                                        ts.AddNewlyCreatedDBObject(Circle1, True)
                                    End Using
                                    Dim acLine1 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast + 0.8 * dTextHeight, dNorth, 0))
                                    acLine1.SetDatabaseDefaults()
                                    acLine1.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine1)
                                    ts.AddNewlyCreatedDBObject(acLine1, True)
                                    Dim acLine3 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth + 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth + 0.8 * dTextHeight, 0))
                                    acLine3.SetDatabaseDefaults()
                                    acLine3.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine3)
                                    ts.AddNewlyCreatedDBObject(acLine3, True)

                                    Dim acLine2 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast - 0.4 * dTextHeight, dNorth, 0), New Point3d(dEast - 0.8 * dTextHeight, dNorth, 0))
                                    acLine2.SetDatabaseDefaults()
                                    acLine2.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine2)
                                    ts.AddNewlyCreatedDBObject(acLine2, True)
                                    Dim acLine4 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast, dNorth - 0.4 * dTextHeight, 0), New Point3d(dEast, dNorth - 0.8 * dTextHeight, 0))
                                    acLine4.SetDatabaseDefaults()
                                    acLine4.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine4)
                                    ts.AddNewlyCreatedDBObject(acLine4, True)
                                    Dim min As Integer
                                    min = Len(sMadiem)
                                    If min < Len(Format(H, "0.000")) Then min = Len(Format(H, "0.00"))
                                    min = min - 1
                                    Dim acLine5 As New Autodesk.AutoCAD.DatabaseServices.Line(New Point3d(dEast + dTextHeight, dNorth, 0), New Point3d(dEast + dTextHeight + min * dTextHeight, dNorth, 0))
                                    acLine5.SetDatabaseDefaults()
                                    acLine5.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(acLine5)
                                    ts.AddNewlyCreatedDBObject(acLine5, True)
                                    Using acText5 As New DBText
                                        acText5.SetDatabaseDefaults()
                                        acText5.Position = tvdiem
                                        acText5.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText5.VerticalMode = TextVerticalMode.TextBottom
                                        acText5.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth + dTextHeight / 4, H)
                                        acText5.Height = dTextHeight
                                        acText5.WidthFactor = dTextWidth
                                        acText5.TextString = sMadiem
                                        acText5.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText5)
                                        ts.AddNewlyCreatedDBObject(acText5, True)
                                    End Using
                                    Using acText6 As New DBText             ' ghi do cao
                                        acText6.SetDatabaseDefaults()
                                        acText6.Position = tvdiem
                                        acText6.HorizontalMode = TextHorizontalMode.TextCenter
                                        acText6.VerticalMode = TextVerticalMode.TextTop
                                        acText6.AlignmentPoint = New Point3d(dEast + dTextHeight + min * dTextHeight / 2, dNorth - dTextHeight / 4, H)
                                        acText6.Height = dTextHeight
                                        acText6.WidthFactor = dTextWidth
                                        acText6.TextString = Format(H, "0.000")
                                        acText6.Layer = layerDiavat
                                        tableBlockRecord.AppendEntity(acText6)
                                        ts.AddNewlyCreatedDBObject(acText6, True)
                                    End Using
                                ' Any other code is treated as a block name in the working
                                ' database, which includes the blocks cloned from Block.dwg. The
                                ' block is inserted at the point with rotation 0 and z 0, with no
                                ' underline or labels.
                                Case Else
                                    dNorth = Val(Grid.Rows(i - 1).Cells(id(1).id).Value)
                                    dEast = Val(Grid.Rows(i - 1).Cells(id(2).id).Value)
                                    ' North, east and code are read again from the same row, this
                                    ' time untrimmed, so they equal the values already held.
                                    sMadiavat = Grid.Rows(i - 1).Cells(id(4).id).Value
                                    Dim db1 As Database = Autodesk.AutoCAD.DatabaseServices.HostApplicationServices.WorkingDatabase
                                    Using tr1 As Transaction = db1.TransactionManager.StartTransaction()
                                        Dim bt1 As BlockTable = CType(tr1.GetObject(db1.BlockTableId, OpenMode.ForRead), BlockTable)
                                        ' A code with no block of that name draws nothing here.
                                        ' Codes such as "DT+" fall through to the polyline test
                                        ' below.
                                        If bt1.Has(sMadiavat) Then
                                            Dim btrQuick As BlockTableRecord = tr1.GetObject(bt1(sMadiavat), OpenMode.ForWrite, False, True)
                                            Dim blockId As ObjectId = btrQuick.ObjectId
                                            'At first Create Block Dai Dien vao ban ve
                                            Dim btr1 As BlockTableRecord = tr1.GetObject(bt1(BlockTableRecord.ModelSpace), OpenMode.ForWrite)
                                            Dim br1 As New BlockReference(New Point3d(dEast, dNorth, 0), blockId)
                                            br1.Rotation = 0
                                            btr1.AppendEntity(br1)
                                            tr1.AddNewlyCreatedDBObject(br1, True)
                                            ' The commit happens only when a block was inserted.
                                            ' Otherwise the transaction is disposed with nothing
                                            ' added.
                                            tr1.Commit()
                                        End If
                                    End Using
                            End Select
                            ' Polyline runs are keyed on the code. A row whose code ends in "+"
                            ' (as gRight reports it) starts a run at its own point, and dLayer1
                            ' holds that code without its last character, as gLeft gives it. Later
                            ' rows are then scanned in order. A code equal to dLayer1 adds a
                            ' vertex. dLayer1 & "-" adds the last vertex and leaves the run open.
                            ' dLayer1 & "+-" adds the last vertex and closes the polyline. Rows
                            ' with any other code are passed over, so runs of different codes can
                            ' interleave. A row coded dLayer1 & "+" ends the run open before it.
                            ' With no ending row, the run goes on to the end of the grid. Example
                            ' with dLayer1 "DT": the codes DT+, DT, X, DT, DT- give one open
                            ' polyline of four vertices, and X is skipped.
                            If gRight(sMadiavat, 1) = "+" Then
                                ' The run's first vertex is the starting row's own east and north,
                                ' read again from the grid. It lies in the plane of the polyline,
                                ' at z 0.
                                dNorth = Val(Grid.Rows(i - 1).Cells(id(1).id).Value)
                                dEast = Val(Grid.Rows(i - 1).Cells(id(2).id).Value)
                                sMadiavat = Grid.Rows(i - 1).Cells(id(4).id).Value
                                ' The base code drops the final "+", so "DT+" gives "DT". Rows
                                ' coded "DT", "DT-" and "DT+-" then belong to this run.
                                Dim dLayer1 As String = gLeft(sMadiavat, Len(sMadiavat) - 1)
                                Using pLine2 As New Polyline()
                                    Dim count As Integer = 0
                                    'Add to polyline
                                    pLine2.AddVertexAt(count, New Point2d(dEast, dNorth), 0, 0, 0)
                                    ' The scan starts at the next row and goes up to
                                    ' Grid.RowCount, reading row j - 1. It can therefore reach the
                                    ' last grid row, which the outer loop skips.
                                    For j = i + 1 To Grid.RowCount
                                        sMadiavat = Grid.Rows(j - 1).Cells(id(4).id).Value
                                        ' A fresh start code ends this run without taking that row
                                        ' as a vertex. That row starts its own run when the outer
                                        ' loop reaches it.
                                        If sMadiavat = dLayer1 & "+" Then Exit For
                                        If sMadiavat = dLayer1 Then
                                            dNorth = Val(Grid.Rows(j - 1).Cells(id(1).id).Value)
                                            dEast = Val(Grid.Rows(j - 1).Cells(id(2).id).Value)
                                            count += 1
                                            pLine2.AddVertexAt(count, New Point2d(dEast, dNorth), 0, 0, 0)
                                        End If
                                        If sMadiavat = dLayer1 & "-" Then
                                            dNorth = Val(Grid.Rows(j - 1).Cells(id(1).id).Value)
                                            dEast = Val(Grid.Rows(j - 1).Cells(id(2).id).Value)
                                            count += 1
                                            pLine2.AddVertexAt(count, New Point2d(dEast, dNorth), 0, 0, 0)
                                            Exit For
                                        End If
                                        If sMadiavat = dLayer1 & "+-" Then
                                            dNorth = Val(Grid.Rows(j - 1).Cells(id(1).id).Value)
                                            dEast = Val(Grid.Rows(j - 1).Cells(id(2).id).Value)
                                            count += 1
                                            pLine2.AddVertexAt(count, New Point2d(dEast, dNorth), 0, 0, 0)
                                            ' A "+-" ending takes its row as the last vertex and
                                            ' then closes the shape back to the run's first point.
                                            pLine2.Closed = True
                                            Exit For
                                        End If
                                    Next
                                    ' The polyline is added even when no later row matched, and
                                    ' then holds just the starting vertex.
                                    pLine2.Layer = layerDiavat
                                    tableBlockRecord.AppendEntity(pLine2)
                                    ts.AddNewlyCreatedDBObject(pLine2, True)
                                End Using
                            End If
                        End If
                    End If
                Next i
                ' Everything added through ts is committed only here, after the last row, so it
                ' all appears together.
                ts.Commit()
                Dim acadApp As Object = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication
                ' ZoomExtents is a late-bound COM call on the application object, so the view fits
                ' every object in the drawing after the commit.
                acadApp.ZoomExtents()
                ProgressBar1.Visible = False
                ' The form closes inside the lock's Using block, and the lock is released only
                ' after this call returns.
                Me.Close()
            End Using
        End Using
    End Sub
End Class
