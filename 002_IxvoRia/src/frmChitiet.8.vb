' Plots a table of surveyed points into the active AutoCAD drawing when the display menu item is
' clicked. The handler first copies the named blocks of Block.dwg, which sits in the program's
' folder, into the drawing. It then opens one transaction in which it makes sure a text style and
' the TENDIEM, MADIEM, DOCAO, DIEM and DIAVAT layers exist, and may rebuild a point block with
' attributes. Each complete row of BangXYH then becomes either an attributed block reference or
' separate texts and a point, and its code column may add a map symbol, a library block or a
' chained polyline. Everything written in the loop is committed at once, and then the view zooms
' to extents and the form closes.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports System.Runtime.InteropServices


Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole plot in one pass: block import, table and layer setup, the per-row loop, then
    ''' commit, zoom and close. The loop counter i runs from 1 so it can feed the progress bar
    ''' directly, and rows are always read through the zero-based index i - 1.
    ''' </summary>
    Private Sub mnuHienThi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHienThi.Click
        ' iTendiem, iMadiem and iDocao hold the horizontal mode and iHoanhdo, iTungdo and iDomo
        ' the vertical mode of the name, code and elevation texts. As locals they start at 0, and
        ' they keep 0 when their check box is off or the combo text matches none of the nine
        ' cases.
        Dim i, iTendiem, iMadiem, iDocao, iHoanhdo, iTungdo, iDomo, iDodai As Integer
        Dim sGhichu, strTDiem, scGhichu, smaDiem, sdoCao As String
        Dim spHoanhdo, strfomat As String
        Dim dbValue, dbWidth, dbHeight As Double
        Dim x, y As Double
        ' Insertion point of the current row, rebuilt for each accepted row and shared by every
        ' text, point and block reference made for that row.
        Dim PToaDo As Autodesk.AutoCAD.Geometry.Point3d
        Dim MyDocument As Document = _
           Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        ' strfomat is a VB Format pattern from the form, applied to elevations in text mode and to
        ' the Elev and Elp attribute values; the leader labels of the symbols use fixed
        ' three-decimal formats instead.
        strfomat = txtHformat.Text
        ' dbWidth is used as a width factor, not a length. dbHeight is the text height and also
        ' the unit of every symbol size and offset below. Val reads only a leading number, so an
        ' empty or non-numeric box gives 0.
        dbWidth = Val(txtWidth.Text)
        dbHeight = Val(txtHeight.Text)

        ' Writing to the drawing from a form event needs the document locked. The lock covers the
        ' block import, the main transaction and the zoom, and is released when this Using ends.
        Using Doclock As DocumentLock = MyDocument.LockDocument
            'Copy Block
            Dim db As Database = MyDocument.Database
            Dim acDocMgr As Autodesk.AutoCAD.ApplicationServices.DocumentCollection
            Dim acDoc As Autodesk.AutoCAD.ApplicationServices.Document
            Dim acCurEd As Autodesk.AutoCAD.EditorInput.Editor
            Dim cDb As Database
            Dim sourceBTRTest As Database
            Dim ids As ObjectIdCollection
            Dim mapping As IdMapping

            ' acDoc and acCurEd are only needed to reach the target database and the command line
            ' for error messages; cDb and db both come from the active document.
            acDocMgr = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager
            ' Get the current document and database


            acDoc = acDocMgr.MdiActiveDocument
            acCurEd = acDoc.Editor
            cDb = acDocMgr.MdiActiveDocument.Database

            ' Create the temporary database
            sourceBTRTest = New Database(False, True)


            ' Only AutoCAD runtime exceptions are caught, such as a missing or unreadable
            ' Block.dwg. The message goes to the command line and plotting carries on without the
            ' library blocks, so the block lookup for unknown codes later finds fewer names.
            Try
                ' Load the drawing file into the temporary database
                sourceBTRTest.ReadDwgFile(My.Application.Info.DirectoryPath & "\Block.dwg", System.IO.FileShare.Read, True, "")

                ' Collect the named blocks (not anonymous, not layouts) in an ObjectIdCollection
                ids = New ObjectIdCollection

                ' This read-only transaction on the side database is never committed; ending the
                ' Using aborts it, which loses nothing because nothing in it was changed.
                Dim tmTransgfer As Autodesk.AutoCAD.DatabaseServices.TransactionManager = sourceBTRTest.TransactionManager
                Using myt As Transaction = tmTransgfer.StartTransaction()
                    ' Iterating the library's block table yields every block record id, including
                    ' the model and paper space records and anonymous blocks, which the test below
                    ' filters out.
                    Dim myBlockTable As BlockTable = tmTransgfer.GetObject(sourceBTRTest.BlockTableId, OpenMode.ForRead, False)
                    For Each myId As ObjectId In myBlockTable
                        Dim myBTR As BlockTableRecord = tmTransgfer.GetObject(myId, OpenMode.ForRead, False)
                        ' Keeps only user-named definitions, so no layout or anonymous block is
                        ' copied into the drawing.
                        If Not myBTR.IsAnonymous And Not myBTR.IsLayout Then
                            ids.Add(myId)
                        End If
                        ' The record is only needed for its two flags, so it is released at once
                        ' instead of staying open until the transaction ends.
                        myBTR.Dispose()
                    Next
                End Using


                ' Clone the blocks from the temporary database into the current one
                mapping = New IdMapping
                ' Replace redefines any block of the same name already in the drawing with the
                ' library's version, so edits made in the drawing to such a block are lost on each
                ' run. The ids are cloned into the current drawing's block table.
                sourceBTRTest.WblockCloneObjects(ids, cDb.BlockTableId, mapping, DuplicateRecordCloning.Replace, False)
            Catch ex As Autodesk.AutoCAD.Runtime.Exception
                acCurEd.WriteMessage("Error during copy: " & ex.Message)
            End Try
            ' Placed after the Try so the file is released whether or not the read or clone raised
            ' an AutoCAD exception.
            sourceBTRTest.Dispose()

            ' Start a transaction

            Using myT As Transaction = db.TransactionManager.StartTransaction
                ' Every style, layer, block definition and entity below is made inside myT. If any
                ' step throws before the Commit near the end, the Using disposes myT uncommitted
                ' and the whole plot is rolled back, while the blocks cloned above stay in the
                ' drawing.
                Dim acBlkTbl As BlockTable
                Dim acBlkTblRec As BlockTableRecord, oBtr As BlockTableRecord

                ' Create a new TextStyleTableRecord object
                Dim acTxtStyTbl As TextStyleTable
                ' Opened for write up front because a new style record may be added to it.
                acTxtStyTbl = myT.GetObject(db.TextStyleTableId, _
                                            OpenMode.ForWrite)

                Dim acTxtStyTblRec As TextStyleTableRecord
                ' A drawing plotted into before already has the style; adding it again would fail.
                If acTxtStyTbl.Has("CalviMex-Diemdo") Then
                    ' Read access is enough for an existing style, since only its ObjectId is used
                    ' afterwards; its font is left as the drawing has it.
                    acTxtStyTblRec = myT.GetObject(acTxtStyTbl("CalviMex-Diemdo"), OpenMode.ForRead)
                Else
                ' New style record; it joins the table and the transaction only in this branch, so
                ' a style is created at most once per drawing.
                acTxtStyTblRec = New TextStyleTableRecord()

                ' Set the new TextStyleTable entry
                acTxtStyTblRec.Name = "CalviMex-Diemdo"

                ' Add the new TextStyle to the TextStyleTable
                acTxtStyTbl.Add(acTxtStyTblRec)
                ' Arial, neither bold nor italic, with character set and pitch-and-family both 0.
                acTxtStyTblRec.Font = New GraphicsInterface.FontDescriptor("Arial", False, False, 0, 0)
                ' Registering the record with the transaction is what makes it persist when myT
                ' commits.
                myT.AddNewlyCreatedDBObject(acTxtStyTblRec, True)
                End If


                ' Making the style current lets the attribute definitions below copy it from
                ' db.Textstyle.
                db.Textstyle = acTxtStyTblRec.ObjectId

                ' Read access is enough here; only the model space id is taken from this table.
                acBlkTbl = myT.GetObject(db.BlockTableId, OpenMode.ForRead)

                ' Model space is opened for write once and is the target of every text, point,
                ' symbol and polyline that the row loop appends through acBlkTblRec.
                acBlkTblRec = myT.GetObject(acBlkTbl(BlockTableRecord.ModelSpace), _
                                            OpenMode.ForWrite)

                ' The bar is shown only during the loop and hidden again after the commit.
                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ' Value is set from 1 up to RowCount inside the loop, once per row, before the row
                ' is checked.
                ProgressBar1.Maximum = BangXYH.RowCount + 1

                Dim acLyrTbl As LayerTable
                Dim acLyrTblRec As LayerTableRecord

                ' Opened for read; UpgradeOpen is called only in a branch that adds a missing
                ' layer.
                acLyrTbl = myT.GetObject(db.LayerTableId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

                Dim acTendiem As String = "TENDIEM"
                'Lớp Tên điểm
                If acLyrTbl.Has(acTendiem) = False Then


                    acLyrTblRec = New LayerTableRecord()
                    With acLyrTblRec
                        .Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 7)

                    End With
                    acLyrTblRec.Name = acTendiem

                    ' Upgrade the Layer table for write
                    acLyrTbl.UpgradeOpen()

                    ' Append the new layer to the Layer table and the transaction
                    acLyrTbl.Add(acLyrTblRec)

                    ' A new layer must be both added to the table and registered with the
                    ' transaction to be kept on commit.
                    myT.AddNewlyCreatedDBObject(acLyrTblRec, True)

                End If
                ' Each combo text has two halves. The half before + picks the vertical mode (Dưới
                ' 1 = TextBottom, Giữa 2 = TextVerticalMid, Trên 3 = TextTop) and the half after
                ' picks the horizontal mode (Trái 0 = TextLeft, Giữa 1 = TextCenter, Phải 2 =
                ' TextRight), the DBText enumeration values they are later assigned as.
                ' "Trên+Phải" gives iTendiem 2 and iHoanhdo 3, a name anchored at its top right
                ' corner.
                If ChkTendiem.Checked = True Then

                    Select Case CboTendiem.Text
                        Case "Dưới+Trái"
                            iTendiem = 0
                            iHoanhdo = 1
                        Case "Dưới+Giữa"
                            iTendiem = 1
                            iHoanhdo = 1
                        Case "Dưới+Phải"
                            iTendiem = 2
                            iHoanhdo = 1
                        Case "Giữa+Trái"
                            iTendiem = 0
                            iHoanhdo = 2
                        Case "Giữa+Giữa"
                            iTendiem = 1
                            iHoanhdo = 2
                        Case "Giữa+Phải"
                            iTendiem = 2
                            iHoanhdo = 2
                        Case "Trên+Trái"
                            iTendiem = 0
                            iHoanhdo = 3
                        Case "Trên+Giữa"
                            iTendiem = 1
                            iHoanhdo = 3
                        Case "Trên+Phải"
                            iTendiem = 2
                            iHoanhdo = 3
                    End Select

                End If

                'Lớp Mã điểm
                Dim acMadiem As String = "MADIEM"
                ' MADIEM carries the point codes in text mode and the Desc attribute in attribute
                ' mode; a new one gets color index 4.
                If acLyrTbl.Has(acMadiem) = False Then


                    acLyrTblRec = New LayerTableRecord()
                    With acLyrTblRec
                        .Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 4)

                    End With
                    acLyrTblRec.Name = acMadiem

                    ' Upgrade the Layer table for write
                    acLyrTbl.UpgradeOpen()

                    ' Append the new layer to the Layer table and the transaction
                    acLyrTbl.Add(acLyrTblRec)

                    myT.AddNewlyCreatedDBObject(acLyrTblRec, True)

                End If

                ' Same two-part mapping as for the name, into iMadiem (horizontal) and iTungdo
                ' (vertical) for the code text.
                If ChkMadiem.Checked = True Then
                    Select Case cboMadiem.Text
                        Case "Dưới+Trái"
                            iMadiem = 0
                            iTungdo = 1
                        Case "Dưới+Giữa"
                            iMadiem = 1
                            iTungdo = 1
                        Case "Dưới+Phải"
                            iMadiem = 2
                            iTungdo = 1
                        Case "Giữa+Trái"
                            iMadiem = 0
                            iTungdo = 2
                        Case "Giữa+Giữa"
                            iMadiem = 1
                            iTungdo = 2
                        Case "Giữa+Phải"
                            iMadiem = 2
                            iTungdo = 2
                        Case "Trên+Trái"
                            iMadiem = 0
                            iTungdo = 3
                        Case "Trên+Giữa"
                            iMadiem = 1
                            iTungdo = 3
                        Case "Trên+Phải"
                            iMadiem = 2
                            iTungdo = 3
                    End Select
                End If

                'Lớp Độ cao
                Dim acDocao As String = "DOCAO"
                ' DOCAO carries the elevation texts and the Elev, Elt and Elp attributes; a new
                ' one gets color index 32.
                If acLyrTbl.Has(acDocao) = False Then
                    acLyrTblRec = New LayerTableRecord()
                    With acLyrTblRec
                        .Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 32)

                    End With
                    acLyrTblRec.Name = acDocao

                    ' Upgrade the Layer table for write
                    acLyrTbl.UpgradeOpen()

                    ' Append the new layer to the Layer table and the transaction
                    acLyrTbl.Add(acLyrTblRec)

                    myT.AddNewlyCreatedDBObject(acLyrTblRec, True)
                End If
                ' Same two-part mapping, into iDocao (horizontal) and iDomo (vertical) for the
                ' elevation text.
                If ChkDocao.Checked = True Then
                    Select Case cboDocao.Text
                        Case "Dưới+Trái"
                            iDocao = 0
                            iDomo = 1
                        Case "Dưới+Giữa"
                            iDocao = 1
                            iDomo = 1
                        Case "Dưới+Phải"
                            iDocao = 2
                            iDomo = 1
                        Case "Giữa+Trái"
                            iDocao = 0
                            iDomo = 2
                        Case "Giữa+Giữa"
                            iDocao = 1
                            iDomo = 2
                        Case "Giữa+Phải"
                            iDocao = 2
                            iDomo = 2
                        Case "Trên+Trái"
                            iDocao = 0
                            iDomo = 3
                        Case "Trên+Giữa"
                            iDocao = 1
                            iDomo = 3
                        Case "Trên+Phải"
                            iDocao = 2
                            iDomo = 3
                    End Select
                End If


                'Lớp Điểm
                Dim acDiem As String = "DIEM"
                ' DIEM holds the point objects; a new one gets color index 2.
                If acLyrTbl.Has(acDiem) = False Then

                    acLyrTblRec = New LayerTableRecord()
                    With acLyrTblRec
                        .Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 2)

                    End With
                    acLyrTblRec.Name = acDiem

                    ' Upgrade the Layer table for write
                    acLyrTbl.UpgradeOpen()

                    ' Append the new layer to the Layer table and the transaction
                    acLyrTbl.Add(acLyrTblRec)

                    myT.AddNewlyCreatedDBObject(acLyrTblRec, True)

                End If

                'Lớp Diavat
                Dim acDiavat As String = "DIAVAT"
                ' DIAVAT holds every symbol, leader line, leader label, inserted library block and
                ' chained polyline drawn from the code column; a new one gets color index 7.
                If acLyrTbl.Has(acDiavat) = False Then

                    Dim acDiavatTbl As LayerTableRecord
                    acDiavatTbl = New LayerTableRecord()
                    With acDiavatTbl
                        .Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, 7)
                    End With
                    acDiavatTbl.Name = acDiavat

                    ' Upgrade the Layer table for write
                    acLyrTbl.UpgradeOpen()

                    ' Append the new layer to the Layer table and the transaction
                    acLyrTbl.Add(acDiavatTbl)

                    myT.AddNewlyCreatedDBObject(acDiavatTbl, True)

                End If

                ' Block name typed by the user. In attribute mode it is both the definition
                ' rebuilt below and the block inserted for each row.
                spHoanhdo = txtNamePoint.Text
                ' Attribute mode: one of three layouts is written into that block definition
                ' before any row is plotted. With no style button checked the definition, if
                ' present, is left as it is.
                If rdPointAttribute.Checked = True Then
                    If rdPointStype1.Checked = True Then   'Kiểu lồng 3 thuộc tính
                        ' Create attribute1.
                        Dim vTendiem As New AttributeDefinition()
                        vTendiem.Tag = "Point"
                        ' The prompt only appears when someone inserts this block by hand; the row
                        ' loop fills the values itself.
                        vTendiem.Prompt = "data1_default_Value"
                        ' Positions are relative to the block base point: the name sits 1.1 ×
                        ' height above it, the elevation on it and the description 1.1 × height
                        ' below. With height 2 the baselines are at 2.2, 0 and -2.2, leaving a gap
                        ' of 0.2 between lines.
                        vTendiem.Position = New Geometry.Point3d(0, dbHeight + 0.1 * dbHeight, 0)
                        vTendiem.TextStyle = db.Textstyle
                        vTendiem.Height = dbHeight
                        vTendiem.WidthFactor = dbWidth
                        ' The three parts go on TENDIEM, DOCAO and MADIEM, so each can be hidden
                        ' or frozen by its layer even inside the block.
                        vTendiem.Layer = acTendiem

                        ' Create attribute2.
                        Dim vHoanhdo As New AttributeDefinition()
                        vHoanhdo.Tag = "Elev"
                        vHoanhdo.Prompt = "data2_default_Value"
                        vHoanhdo.Position = New Geometry.Point3d(0, 0, 0)
                        vHoanhdo.TextStyle = db.Textstyle
                        vHoanhdo.Height = dbHeight
                        vHoanhdo.WidthFactor = dbWidth
                        vHoanhdo.Layer = acDocao
                        vHoanhdo.HorizontalMode = TextHorizontalMode.TextLeft


                        ' Create attribute3.
                        Dim vGhichu As New AttributeDefinition()
                        vGhichu.Tag = "Desc"
                        vGhichu.Prompt = "data3_default_Value"
                        ' Mirror of the name's offset, placing the description one line plus a
                        ' tenth of a height below the base point.
                        vGhichu.Position = New Geometry.Point3d(0, -dbHeight - 0.1 * dbHeight, 0)
                        vGhichu.TextStyle = db.Textstyle
                        vGhichu.Height = dbHeight
                        vGhichu.WidthFactor = dbWidth
                        vGhichu.Layer = acMadiem

                        Dim oBt As BlockTable = myT.GetObject(db.BlockTableId, OpenMode.ForRead)
                        Dim oBtr1 As New BlockTableRecord
                        ' An existing definition of that name is emptied and refilled instead of
                        ' being replaced, so its ObjectId stays the same and references already in
                        ' the drawing keep pointing at it.
                        If oBt.Has(spHoanhdo) = True Then
                            ' Opened without erased objects and with forceOpenOnLockedLayer True,
                            ' so its contents can be erased even when they sit on a locked layer.
                            oBtr1 = myT.GetObject(oBt.Item(spHoanhdo), OpenMode.ForWrite, False, True)
                            For Each id As ObjectId In oBtr1
                                Dim ent As Entity
                                ent = myT.GetObject(id, OpenMode.ForWrite)
                                ent.Erase()
                            Next
                        Else
                            'tao 1 block trong
                            oBtr1.Name = spHoanhdo
                            ' A missing definition is created empty; the table must be opened for
                            ' write before the Add.
                            oBt.UpgradeOpen()
                            oBt.Add(oBtr1)
                            myT.AddNewlyCreatedDBObject(oBtr1, True)
                        End If

                        'Them thuoc tinh vao bien
                        oBtr1.AppendEntity(vTendiem)
                        ' Each definition is appended to the block and then registered with the
                        ' transaction; the layout is complete only after all three pairs of calls.
                        myT.AddNewlyCreatedDBObject(vTendiem, True)
                        oBtr1.AppendEntity(vHoanhdo)
                        myT.AddNewlyCreatedDBObject(vHoanhdo, True)
                        oBtr1.AppendEntity(vGhichu)
                        myT.AddNewlyCreatedDBObject(vGhichu, True)

                    End If

                    ' Splits the elevation into two attributes sharing the base point: Elt is
                    ' right-aligned so it ends there and Elp is left-aligned so it starts there,
                    ' making the two parts read as one number around the point.
                    If rdPointStype2.Checked = True Then
                        ' Create attribute1.
                        Dim vTendiem As New AttributeDefinition()
                        vTendiem.Tag = "Point"
                        vTendiem.Prompt = "data1_default_Value"
                        vTendiem.Position = New Geometry.Point3d(0, dbHeight + 0.1 * dbHeight, 0)
                        vTendiem.TextStyle = db.Textstyle
                        vTendiem.Height = dbHeight
                        vTendiem.WidthFactor = dbWidth
                        vTendiem.Layer = acTendiem

                        ' Create attribute2.
                        Dim vtungdo As New AttributeDefinition()
                        ' The tags Elt and Elp are what the row loop matches on to fill the
                        ' integer and fraction parts, so renaming them here needs the same change
                        ' there.
                        vtungdo.Tag = "Elt"
                        vtungdo.Prompt = "data2_default_Value"
                        vtungdo.Position = New Geometry.Point3d(0, 0, 0)
                        vtungdo.TextStyle = db.Textstyle
                        vtungdo.Height = dbHeight
                        vtungdo.WidthFactor = dbWidth
                        vtungdo.Layer = acDocao
                        vtungdo.HorizontalMode = TextHorizontalMode.TextRight

                        ' Create attribute Phan nguyen dem.
                        Dim vElp1 As New AttributeDefinition()
                        vElp1.Tag = "Elp"
                        ' Elp reuses the elevation prompt; only the tag tells the two parts apart.
                        vElp1.Prompt = "data2_default_Value"
                        vElp1.Position = New Geometry.Point3d(0, 0, 0)
                        vElp1.TextStyle = db.Textstyle
                        vElp1.Height = dbHeight
                        vElp1.WidthFactor = dbWidth
                        vElp1.Layer = acDocao
                        vElp1.HorizontalMode = TextHorizontalMode.TextLeft


                        ' Create attribute3.
                        Dim vGhichu As New AttributeDefinition()
                        vGhichu.Tag = "Desc"
                        vGhichu.Prompt = "data3_default_Value"
                        vGhichu.Position = New Geometry.Point3d(0, -dbHeight - 0.1 * dbHeight, 0)
                        vGhichu.TextStyle = db.Textstyle
                        vGhichu.Height = dbHeight
                        vGhichu.WidthFactor = dbWidth
                        vGhichu.Layer = acMadiem

                        ' Same empty-or-create logic as for the first layout, so switching styles
                        ' between runs rebuilds the one definition with the new set of tags.
                        Dim oBt As BlockTable = myT.GetObject(db.BlockTableId, OpenMode.ForRead)
                        Dim oBtr2 As New BlockTableRecord
                        If oBt.Has(spHoanhdo) = True Then
                            oBtr2 = myT.GetObject(oBt.Item(spHoanhdo), OpenMode.ForWrite, False, True)
                            For Each id As ObjectId In oBtr2
                                Dim ent As Entity
                                ent = myT.GetObject(id, OpenMode.ForWrite)
                                ent.Erase()
                            Next
                        Else
                            'tao 1 block trong
                            oBtr2.Name = spHoanhdo
                            oBt.UpgradeOpen()
                            oBt.Add(oBtr2)
                            myT.AddNewlyCreatedDBObject(oBtr2, True)
                        End If
                        'Them thuoc tinh vao bien
                        oBtr2.AppendEntity(vTendiem)
                        myT.AddNewlyCreatedDBObject(vTendiem, True)
                        oBtr2.AppendEntity(vtungdo)
                        myT.AddNewlyCreatedDBObject(vtungdo, True)
                        oBtr2.AppendEntity(vElp1)
                        myT.AddNewlyCreatedDBObject(vElp1, True)
                        oBtr2.AppendEntity(vGhichu)
                        myT.AddNewlyCreatedDBObject(vGhichu, True)

                    End If


                    ' Same as the second layout, except Elp is also top-aligned and the row loop
                    ' puts the dot into Elt instead of Elp.
                    If rdPointStype3.Checked = True Then
                        ' Create attribute1.
                        Dim vTendiem As New AttributeDefinition()
                        vTendiem.Tag = "Point"
                        vTendiem.Prompt = "data1_default_Value"
                        vTendiem.Position = New Geometry.Point3d(0, dbHeight + 0.1 * dbHeight, 0)
                        vTendiem.TextStyle = db.Textstyle
                        vTendiem.Height = dbHeight
                        vTendiem.WidthFactor = dbWidth
                        vTendiem.Layer = acTendiem

                        ' Create attribute2.
                        Dim vtungdo As New AttributeDefinition()
                        vtungdo.Tag = "Elt"
                        vtungdo.Prompt = "data2_default_Value"
                        vtungdo.Position = New Geometry.Point3d(0, 0, 0)
                        vtungdo.TextStyle = db.Textstyle
                        vtungdo.Height = dbHeight
                        vtungdo.WidthFactor = dbWidth
                        vtungdo.Layer = acDocao
                        vtungdo.HorizontalMode = TextHorizontalMode.TextRight

                        ' Create attribute Phan nguyen Phan du.
                        Dim vElpe As New AttributeDefinition()
                        vElpe.Tag = "Elp"
                        vElpe.Prompt = "data2_default_Value"
                        vElpe.Position = New Geometry.Point3d(0, 0, 0)
                        vElpe.TextStyle = db.Textstyle
                        vElpe.Height = dbHeight
                        vElpe.WidthFactor = dbWidth
                        vElpe.Layer = acDocao
                        vElpe.HorizontalMode = TextHorizontalMode.TextLeft
                        ' Top alignment makes the fraction hang from the base point line, below
                        ' the integer part that stands on it.
                        vElpe.VerticalMode = TextVerticalMode.TextTop


                        ' Create attribute3.
                        Dim vGhichu As New AttributeDefinition()
                        vGhichu.Tag = "Desc"
                        vGhichu.Prompt = "data3_default_Value"
                        vGhichu.Position = New Geometry.Point3d(0, -dbHeight - 0.1 * dbHeight, 0)
                        vGhichu.TextStyle = db.Textstyle
                        vGhichu.Height = dbHeight
                        vGhichu.WidthFactor = dbWidth
                        vGhichu.Layer = acMadiem

                        Dim oBt As BlockTable = myT.GetObject(db.BlockTableId, OpenMode.ForRead)
                        ' The freshly made record is only kept in the else branch; an existing
                        ' definition takes its place otherwise.
                        Dim oBtr3 As New BlockTableRecord
                        If oBt.Has(spHoanhdo) = True Then
                            oBtr3 = myT.GetObject(oBt.Item(spHoanhdo), OpenMode.ForWrite, False, True)
                            For Each id As ObjectId In oBtr3
                                Dim ent As Entity
                                ent = myT.GetObject(id, OpenMode.ForWrite)
                                ent.Erase()
                            Next
                        Else
                            'tao 1 block trong
                            oBtr3.Name = spHoanhdo
                            oBt.UpgradeOpen()
                            oBt.Add(oBtr3)
                            myT.AddNewlyCreatedDBObject(oBtr3, True)
                        End If

                        'Them thuoc tinh vao bien
                        oBtr3.AppendEntity(vTendiem)
                        myT.AddNewlyCreatedDBObject(vTendiem, True)
                        oBtr3.AppendEntity(vtungdo)
                        myT.AddNewlyCreatedDBObject(vtungdo, True)
                        oBtr3.AppendEntity(vElpe)
                        myT.AddNewlyCreatedDBObject(vElpe, True)
                        oBtr3.AppendEntity(vGhichu)
                        myT.AddNewlyCreatedDBObject(vGhichu, True)

                    End If

                End If


                'Bắt đầu lặp ghi bảng
                For i = 1 To BangXYH.RowCount

                    ' Progress moves before the row check, so skipped rows still advance the bar.
                    ProgressBar1.Value = i

                    ' A null cell and an empty string both compare equal to Nothing.
                    If (BangXYH.Rows(i - 1).Cells(0).Value <> Nothing) And (BangXYH.Rows(i - 1).Cells(1).Value <> Nothing) And (BangXYH.Rows(i - 1).Cells(2).Value <> Nothing) Then
                        If BangXYH.Rows(i - 1).Cells(3).Value <> Nothing Then
                            ' Drawing X comes from column 2 and drawing Y from column 1. A row P1,
                            ' 1000, 2000, 5.5 is placed at (2000, 1000, 5.5); with column 3 empty
                            ' the Z is 0.
                            PToaDo = New Point3d(Val(BangXYH.Rows(i - 1).Cells(2).Value), Val(BangXYH.Rows(i - 1).Cells(1).Value), Val(BangXYH.Rows(i - 1).Cells(3).Value))
                        Else
                            PToaDo = New Point3d(Val(BangXYH.Rows(i - 1).Cells(2).Value), Val(BangXYH.Rows(i - 1).Cells(1).Value), 0)
                        End If

                        ' x and y keep the raw column 1 and 2 values, so the symbol code below
                        ' builds drawing points as (y, x). H takes the Val of column 3 and is 0
                        ' when it is empty; scGhichu is trimmed here but is read again untrimmed
                        ' further on.
                        strTDiem = Trim(BangXYH.Rows(i - 1).Cells(0).Value)
                        x = Val(BangXYH.Rows(i - 1).Cells(1).Value)
                        y = Val(BangXYH.Rows(i - 1).Cells(2).Value)
                        H = Val(BangXYH.Rows(i - 1).Cells(3).Value)
                        scGhichu = Trim(BangXYH.Rows(i - 1).Cells(4).Value)

                    Else
                        ' Skips straight to the next row; no text, symbol or block is made for it.
                        Continue For
                    End If

                    If rdPointAttribute.Checked = True Then

                        Dim sName As String = spHoanhdo
                        Dim objId As ObjectId = db.BlockTableId
                        Dim bt As BlockTable

                        ' The block table and model space are looked up again on every row from
                        ' the same transaction.
                        bt = myT.GetObject(objId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)
                        objId = bt.Item(BlockTableRecord.ModelSpace)
                        Dim ms As BlockTableRecord
                        ms = myT.GetObject(objId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite)

                        ' If the block named in the form does not exist, the row gets no block in
                        ' attribute mode, though any symbol from its code is still drawn below.
                        If bt.Has(spHoanhdo) Then
                            objId = bt.Item(sName)

                            Dim btr As BlockTableRecord
                            btr = myT.GetObject(objId, Autodesk.AutoCAD.DatabaseServices.OpenMode.ForRead)

                            ' Inserted at PToaDo, so the row's elevation becomes its Z, with scale
                            ' 1 and rotation 0.
                            Dim acBlkRef As New Autodesk.AutoCAD.DatabaseServices.BlockReference(PToaDo, btr.ObjectId)

                            ms.AppendEntity(acBlkRef)

                            ' The reference is appended and registered before its attributes are
                            ' made, so the attributes are attached to an owner already in the
                            ' drawing.
                            myT.AddNewlyCreatedDBObject(acBlkRef, True)


                            ' objId is reused as the loop variable. Only non-constant definitions
                            ' get an AttributeReference; constant ones are shown from the
                            ' definition itself.
                            For Each objId In btr
                                Dim ent As Autodesk.AutoCAD.DatabaseServices.DBObject = objId.GetObject(OpenMode.ForRead)
                                Dim attDef As Autodesk.AutoCAD.DatabaseServices.AttributeDefinition = TryCast(ent, Autodesk.AutoCAD.DatabaseServices.AttributeDefinition)
                                If (Not attDef Is Nothing) AndAlso (attDef.Constant = False) Then

                                    Dim attRef As New Autodesk.AutoCAD.DatabaseServices.AttributeReference
                                    ' SetAttributeFromBlock copies the definition's properties and
                                    ' places the reference through the block transform, so the tag
                                    ' offsets follow the insertion point.
                                    attRef.SetAttributeFromBlock(attDef, acBlkRef.BlockTransform)

                                    ' Text is filled by tag for the style button checked now; a
                                    ' tag not named for that style keeps the default text copied
                                    ' from its definition.
                                    If rdPointStype1.Checked = True Then
                                        If attDef.Tag = "Point" Then
                                            attRef.TextString = strTDiem
                                        End If
                                        If attDef.Tag = "Elev" Then
                                            ' With strfomat "0.00" and H = 5.5 the Elev text is
                                            ' 5.50.
                                            attRef.TextString = Format(H, strfomat)
                                        End If
                                        If attDef.Tag = "Desc" Then
                                            attRef.TextString = scGhichu
                                        End If
                                    End If

                                    If rdPointStype2.Checked = True Then
                                        If attDef.Tag = "Point" Then
                                            attRef.TextString = strTDiem
                                        End If

                                        ' Integer and fraction parts: with strfomat "0.00" and H =
                                        ' 12.34 the formatted text is 12.34, InStr finds the dot
                                        ' at 3 and yy is .34, while Fix gives 12. Elt shows 12 and
                                        ' Elp .34. The split looks for a '.' only.
                                        Dim phannguyendem As String = Format(H, strfomat)
                                        Dim xx As Integer
                                        Dim yy As String
                                        xx = InStr(1, phannguyendem, ".", CompareMethod.Text)
                                        yy = Mid(phannguyendem, xx, Len(phannguyendem))

                                        If attDef.Tag = "Elt" Then
                                            ' Fix drops the fractional part without rounding, so
                                            ' Elt is the whole number of H and not of the
                                            ' formatted text.
                                            attRef.TextString = Fix(H)
                                        End If

                                        If attDef.Tag = "Elp" Then
                                            attRef.TextString = yy
                                        End If

                                        If attDef.Tag = "Desc" Then
                                            attRef.TextString = scGhichu
                                        End If
                                    End If

                                    If rdPointStype3.Checked = True Then
                                        If attDef.Tag = "Point" Then
                                            attRef.TextString = strTDiem
                                        End If

                                        Dim phannguyenphandu As String = Format(H, strfomat)
                                        Dim xx As Integer
                                        Dim yy As String
                                        xx = InStr(1, phannguyenphandu, ".", CompareMethod.Text)
                                        ' Starting one past the dot leaves the dot out of yy; with
                                        ' H = 12.34 and "0.00", Elt gets 12. and Elp 34.
                                        yy = Mid(phannguyenphandu, xx + 1, Len(phannguyenphandu))

                                        If attDef.Tag = "Elt" Then
                                            attRef.TextString = Fix(H) & "."
                                        End If

                                        If attDef.Tag = "Elp" Then
                                            attRef.TextString = yy
                                        End If

                                        If attDef.Tag = "Desc" Then
                                            attRef.TextString = scGhichu
                                        End If
                                    End If

                                    ' The reference must be added to the block reference's
                                    ' collection and registered with the transaction to be kept on
                                    ' commit.
                                    acBlkRef.AttributeCollection.AppendAttribute(attRef)
                                    myT.AddNewlyCreatedDBObject(attRef, True)

                                End If
                            Next
                        End If
                    Else

                        ' Text mode: up to three separate texts and a point are placed on the same
                        ' PToaDo, each set apart only by its own alignment.
                        If ChkTendiem.Checked = True Then
                            Using acText As DBText = New DBText()

                                acText.SetDatabaseDefaults()
                                acText.Position = PToaDo

                                ' With any mode other than left and baseline, AutoCAD positions
                                ' the text by AlignmentPoint, so both Position and AlignmentPoint
                                ' are set to the point; with 0 and 0 Position is the one that
                                ' counts.
                                acText.HorizontalMode = iTendiem
                                acText.VerticalMode = iHoanhdo
                                acText.AlignmentPoint = PToaDo
                                acText.Height = dbHeight
                                acText.WidthFactor = dbWidth
                                acText.Layer = acTendiem
                                ' Same value as strTDiem, read from column 0 again.
                                acText.TextString = Trim(BangXYH.Rows(i - 1).Cells(0).Value)
                                acBlkTblRec.AppendEntity(acText)
                                myT.AddNewlyCreatedDBObject(acText, True)

                            End Using
                        End If

                        If ChkDocao.Checked = True Then
                            Using acText1 As DBText = New DBText()

                                acText1.SetDatabaseDefaults()
                                acText1.Position = PToaDo

                                ' Horizontal mode from iDocao and vertical mode from iDomo, chosen
                                ' in the elevation combo.
                                acText1.HorizontalMode = iDocao
                                acText1.VerticalMode = iDomo
                                acText1.AlignmentPoint = PToaDo
                                acText1.Height = dbHeight
                                acText1.WidthFactor = dbWidth
                                acText1.Layer = acDocao
                                ' Elevation is formatted from column 3 again, so an empty cell
                                ' prints 0 in the chosen format, for example 0.00.
                                acText1.TextString = Trim(Format(Val(BangXYH.Rows(i - 1).Cells(3).Value), strfomat))
                                acBlkTblRec.AppendEntity(acText1)
                                myT.AddNewlyCreatedDBObject(acText1, True)

                            End Using
                        End If

                        ' A point object is made only when its box is checked; it carries the
                        ' row's elevation in Z.
                        If ChkDiem.Checked = True Then
                            Using acPoint As DBPoint = New DBPoint()

                                acPoint.SetDatabaseDefaults()
                                acPoint.Position = PToaDo

                                acPoint.Layer = acDiem
                                ' PDMODE and PDSIZE are drawing-wide settings, so each run sets
                                ' how every point in the drawing is shown: mode 32 adds a circle
                                ' to the point, and the positive size 0.2 is an absolute size in
                                ' drawing units.
                                cDb.Pdmode = 32
                                cDb.Pdsize = 0.2

                                acBlkTblRec.AppendEntity(acPoint)
                                myT.AddNewlyCreatedDBObject(acPoint, True)
                            End Using
                        End If
                    End If

                    ' Code column handling runs when code labels are on or in attribute mode. In
                    ' attribute mode the code already sits in the Desc attribute, so no separate
                    ' text is made, but symbols still are.
                    If ChkMadiem.Checked = True Or rdPointAttribute.Checked = True Then
                        ' Rows with an empty code get no label and no symbol.
                        If BangXYH.Rows(i - 1).Cells(4).Value <> Nothing Then
                            ' Read again without Trim, so symbol codes, block names and chain
                            ' codes below must match the cell exactly, spaces included.
                            scGhichu = BangXYH.Rows(i - 1).Cells(4).Value.ToString
                            If rdPointAttribute.Checked = False Then
                                ' Create a DBText object
                                Using acMtext As DBText = New DBText()

                                    acMtext.SetDatabaseDefaults()
                                    acMtext.Position = PToaDo

                                    ' Horizontal mode from iMadiem and vertical mode from iTungdo,
                                    ' as chosen in the code combo.
                                    acMtext.HorizontalMode = iMadiem
                                    acMtext.VerticalMode = iTungdo
                                    acMtext.AlignmentPoint = PToaDo
                                    acMtext.Height = dbHeight
                                    acMtext.WidthFactor = dbWidth
                                    acMtext.TextString = Trim(BangXYH.Rows(i - 1).Cells(4).Value)
                                    acMtext.Layer = acMadiem

                                    ' Add the new object to the block table record and the transaction
                                    acBlkTblRec.AppendEntity(acMtext)
                                    myT.AddNewlyCreatedDBObject(acMtext, True)
                                End Using
                            End If
                            ' MTG draws a triangle, DC, MCS and MOC a square with four ticks, and
                            ' CP a circle with four ticks; each then adds a leader line with the
                            ' name above it and the elevation below. Any other code is tried as a
                            ' block name.
                            Select Case scGhichu
                                Case "MTG"
                                    ' Create our new Polylin objects
                                    Using diavat_Polyline As Polyline = New Polyline()

                                        ' Add the new object to the block table record and the transaction
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y, x + 0.55 * dbHeight), 0, 0, 0)
                                        ' AddVertexAt at index 0 inserts at the front, so the
                                        ' vertices end in reverse order. With x = 100, y = 200 and
                                        ' height 2 the apex is (200, 101.1) and the base corners
                                        ' are (199.08, 99.486) and (200.92, 99.486).
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y - 0.46 * dbHeight, x - 0.257 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y + 0.46 * dbHeight, x - 0.257 * dbHeight), 0, 0, 0)
                                        ' Closing joins the last vertex back to the first, which
                                        ' completes the third side of the triangle.
                                        diavat_Polyline.Closed = True

                                        diavat_Polyline.Layer = acDiavat
                                        acBlkTblRec.AppendEntity(diavat_Polyline)
                                        myT.AddNewlyCreatedDBObject(diavat_Polyline, True)

                                    End Using

                                    ' Leader length in text heights: the name's length, or the
                                    ' length of H with two decimals when the name is shorter than
                                    ' H with three, then minus one. For name P1 and H = 12.5, 2 is
                                    ' less than 6 (12.500), so iDodai is 5 (12.50) − 1 = 4.
                                    iDodai = Len(strTDiem)
                                    If iDodai < Len(Format(H, "0.000")) Then iDodai = Len(Format(H, "0.00"))
                                    iDodai = iDodai - 1

                                    'Ve duong giay

                                    Dim point1 As New Geometry.Point3d(y + 1 * dbHeight, x + 0 * dbHeight, 0)
                                    ' The leader runs along drawing Y = x, starting one height to
                                    ' the right of the point and running for iDodai heights; with
                                    ' height 2 and iDodai 4 it spans y + 2 to y + 10.
                                    Dim point2 As New Geometry.Point3d(y + 1 * dbHeight + iDodai * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line1 As New Autodesk.AutoCAD.DatabaseServices.Line(point1, point2)

                                    Line1.SetDatabaseDefaults()
                                    Line1.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line1)
                                    myT.AddNewlyCreatedDBObject(Line1, True)

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextBottom
                                        ' Both labels are centred on the leader's midpoint, y +
                                        ' height + iDodai × height / 2. The name is bottom-aligned
                                        ' a quarter height above the line, and its Z is H while
                                        ' the symbol and leader lie at Z 0.
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x + dbHeight / 4, H)
                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = strTDiem
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextTop
                                        ' The elevation label is top-aligned a quarter height
                                        ' below the line, mirroring the name above it.
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x - dbHeight / 4, H)

                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        ' Always three decimals here, whatever strfomat says.
                                        acMtext.TextString = Format(H, "0.000")
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                Case "DC"

                                    Using diavat_Polyline As Polyline = New Polyline()

                                        ' Add the new object to the block table record and the transaction
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y + 0.4 * dbHeight, x - 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y - 0.4 * dbHeight, x - 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y - 0.4 * dbHeight, x + 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y + 0.4 * dbHeight, x + 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.Closed = True

                                        diavat_Polyline.Layer = acDiavat
                                        acBlkTblRec.AppendEntity(diavat_Polyline)
                                        myT.AddNewlyCreatedDBObject(diavat_Polyline, True)

                                    End Using

                                    ' Four ticks run from the square's edge at 0.4 × height out to
                                    ' 0.8 × height, pointing right, up, left and down; this one
                                    ' points right.
                                    Dim point1 As New Geometry.Point3d(y + 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point2 As New Geometry.Point3d(y + 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line1 As New Autodesk.AutoCAD.DatabaseServices.Line(point1, point2)

                                    Line1.SetDatabaseDefaults()
                                    Line1.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line1)
                                    myT.AddNewlyCreatedDBObject(Line1, True)

                                    Dim point3 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.4 * dbHeight, 0)
                                    Dim point4 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.8 * dbHeight, 0)
                                    Dim Line2 As New Autodesk.AutoCAD.DatabaseServices.Line(point3, point4)

                                    Line2.SetDatabaseDefaults()
                                    Line2.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line2)
                                    myT.AddNewlyCreatedDBObject(Line2, True)

                                    Dim point5 As New Geometry.Point3d(y - 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point6 As New Geometry.Point3d(y - 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line3 As New Autodesk.AutoCAD.DatabaseServices.Line(point5, point6)

                                    Line3.SetDatabaseDefaults()
                                    Line3.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line3)
                                    myT.AddNewlyCreatedDBObject(Line3, True)

                                    Dim point7 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.4 * dbHeight, 0)
                                    Dim point8 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.8 * dbHeight, 0)
                                    Dim Line4 As New Autodesk.AutoCAD.DatabaseServices.Line(point7, point8)

                                    Line4.SetDatabaseDefaults()
                                    Line4.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line4)
                                    myT.AddNewlyCreatedDBObject(Line4, True)

                                    ' Same leader length rule as for MTG, so the line fits the
                                    ' longer of the name and the elevation.
                                    iDodai = Len(strTDiem)
                                    If iDodai < Len(Format(H, "0.000")) Then iDodai = Len(Format(H, "0.00"))
                                    iDodai = iDodai - 1

                                    'Ve duong giay
                                    Dim point9 As New Geometry.Point3d(y + 1 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point10 As New Geometry.Point3d(y + 1 * dbHeight + iDodai * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line5 As New Autodesk.AutoCAD.DatabaseServices.Line(point9, point10)

                                    Line5.SetDatabaseDefaults()
                                    Line5.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line5)
                                    myT.AddNewlyCreatedDBObject(Line5, True)

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextBottom
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x + dbHeight / 4, H)
                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = strTDiem
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextTop
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x - dbHeight / 4, H)

                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = Format(H, "0.000")
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                ' MCS gives the same square, ticks, leader and labels as DC.
                                Case "MCS"

                                    Using diavat_Polyline As Polyline = New Polyline()

                                        ' Add the new object to the block table record and the transaction
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y + 0.4 * dbHeight, x - 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y - 0.4 * dbHeight, x - 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y - 0.4 * dbHeight, x + 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y + 0.4 * dbHeight, x + 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.Closed = True

                                        diavat_Polyline.Layer = acDiavat
                                        acBlkTblRec.AppendEntity(diavat_Polyline)
                                        myT.AddNewlyCreatedDBObject(diavat_Polyline, True)

                                    End Using

                                    Dim point1 As New Geometry.Point3d(y + 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point2 As New Geometry.Point3d(y + 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line1 As New Autodesk.AutoCAD.DatabaseServices.Line(point1, point2)

                                    Line1.SetDatabaseDefaults()
                                    Line1.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line1)
                                    myT.AddNewlyCreatedDBObject(Line1, True)

                                    Dim point3 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.4 * dbHeight, 0)
                                    Dim point4 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.8 * dbHeight, 0)
                                    Dim Line2 As New Autodesk.AutoCAD.DatabaseServices.Line(point3, point4)

                                    Line2.SetDatabaseDefaults()
                                    Line2.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line2)
                                    myT.AddNewlyCreatedDBObject(Line2, True)

                                    Dim point5 As New Geometry.Point3d(y - 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point6 As New Geometry.Point3d(y - 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line3 As New Autodesk.AutoCAD.DatabaseServices.Line(point5, point6)

                                    Line3.SetDatabaseDefaults()
                                    Line3.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line3)
                                    myT.AddNewlyCreatedDBObject(Line3, True)

                                    Dim point7 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.4 * dbHeight, 0)
                                    Dim point8 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.8 * dbHeight, 0)
                                    Dim Line4 As New Autodesk.AutoCAD.DatabaseServices.Line(point7, point8)

                                    Line4.SetDatabaseDefaults()
                                    Line4.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line4)
                                    myT.AddNewlyCreatedDBObject(Line4, True)

                                    iDodai = Len(strTDiem)
                                    If iDodai < Len(Format(H, "0.000")) Then iDodai = Len(Format(H, "0.00"))
                                    iDodai = iDodai - 1

                                    'Ve duong giay
                                    Dim point13 As New Geometry.Point3d(y + 1 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point14 As New Geometry.Point3d(y + 1 * dbHeight + iDodai * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line7 As New Autodesk.AutoCAD.DatabaseServices.Line(point13, point14)

                                    Line7.SetDatabaseDefaults()
                                    Line7.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line7)
                                    myT.AddNewlyCreatedDBObject(Line7, True)

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextBottom
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x + dbHeight / 4, H)
                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = strTDiem
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextTop
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x - dbHeight / 4, H)

                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = Format(H, "0.000")
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                ' MOC gives the same square, ticks, leader and labels as DC.
                                Case "MOC"

                                    Using diavat_Polyline As Polyline = New Polyline()

                                        ' Add the new object to the block table record and the transaction
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y + 0.4 * dbHeight, x - 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y - 0.4 * dbHeight, x - 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y - 0.4 * dbHeight, x + 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.AddVertexAt(0, New Point2d(y + 0.4 * dbHeight, x + 0.4 * dbHeight), 0, 0, 0)
                                        diavat_Polyline.Closed = True

                                        diavat_Polyline.Layer = acDiavat
                                        acBlkTblRec.AppendEntity(diavat_Polyline)
                                        myT.AddNewlyCreatedDBObject(diavat_Polyline, True)

                                    End Using

                                    Dim point1 As New Geometry.Point3d(y + 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point2 As New Geometry.Point3d(y + 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line1 As New Autodesk.AutoCAD.DatabaseServices.Line(point1, point2)

                                    Line1.SetDatabaseDefaults()
                                    Line1.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line1)
                                    myT.AddNewlyCreatedDBObject(Line1, True)

                                    Dim point3 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.4 * dbHeight, 0)
                                    Dim point4 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.8 * dbHeight, 0)
                                    Dim Line2 As New Autodesk.AutoCAD.DatabaseServices.Line(point3, point4)

                                    Line2.SetDatabaseDefaults()
                                    Line2.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line2)
                                    myT.AddNewlyCreatedDBObject(Line2, True)

                                    Dim point5 As New Geometry.Point3d(y - 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point6 As New Geometry.Point3d(y - 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line3 As New Autodesk.AutoCAD.DatabaseServices.Line(point5, point6)

                                    Line3.SetDatabaseDefaults()
                                    Line3.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line3)
                                    myT.AddNewlyCreatedDBObject(Line3, True)

                                    Dim point7 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.4 * dbHeight, 0)
                                    Dim point8 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.8 * dbHeight, 0)
                                    Dim Line4 As New Autodesk.AutoCAD.DatabaseServices.Line(point7, point8)

                                    Line4.SetDatabaseDefaults()
                                    Line4.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line4)
                                    myT.AddNewlyCreatedDBObject(Line4, True)

                                    iDodai = Len(strTDiem)
                                    If iDodai < Len(Format(H, "0.000")) Then iDodai = Len(Format(H, "0.00"))
                                    iDodai = iDodai - 1

                                    'Ve duong giay
                                    Dim point9 As New Geometry.Point3d(y + 1 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point10 As New Geometry.Point3d(y + 1 * dbHeight + iDodai * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line5 As New Autodesk.AutoCAD.DatabaseServices.Line(point9, point10)

                                    Line5.SetDatabaseDefaults()
                                    Line5.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line5)
                                    myT.AddNewlyCreatedDBObject(Line5, True)

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextBottom
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x + dbHeight / 4, H)
                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = strTDiem
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextTop
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x - dbHeight / 4, H)

                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = Format(H, "0.000")
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                Case "CP"

                                    Using diavat_circle As Circle = New Circle()

                                        ' Add the new object to the block table record and the transaction
                                        diavat_circle.Center = New Point3d(y, x, 0)
                                        ' The circle has the same 0.4 × height reach as the
                                        ' squares, so the ticks start on its edge.
                                        diavat_circle.Radius = 0.4 * dbHeight
                                        diavat_circle.Layer = acDiavat
                                        acBlkTblRec.AppendEntity(diavat_circle)
                                        myT.AddNewlyCreatedDBObject(diavat_circle, True)
                                    End Using

                                    Dim point3 As New Geometry.Point3d(y + 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point4 As New Geometry.Point3d(y + 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line2 As New Autodesk.AutoCAD.DatabaseServices.Line(point3, point4)

                                    Line2.SetDatabaseDefaults()
                                    Line2.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line2)
                                    myT.AddNewlyCreatedDBObject(Line2, True)

                                    Dim point1 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.4 * dbHeight, 0)
                                    Dim point2 As New Geometry.Point3d(y + 0 * dbHeight, x + 0.8 * dbHeight, 0)
                                    Dim Line1 As New Autodesk.AutoCAD.DatabaseServices.Line(point1, point2)

                                    Line1.SetDatabaseDefaults()
                                    Line1.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line1)
                                    myT.AddNewlyCreatedDBObject(Line1, True)


                                    Dim point5 As New Geometry.Point3d(y - 0.4 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim point6 As New Geometry.Point3d(y - 0.8 * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line3 As New Autodesk.AutoCAD.DatabaseServices.Line(point5, point6)

                                    Line3.SetDatabaseDefaults()
                                    Line3.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line3)
                                    myT.AddNewlyCreatedDBObject(Line3, True)

                                    Dim point7 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.4 * dbHeight, 0)
                                    Dim point8 As New Geometry.Point3d(y + 0 * dbHeight, x - 0.8 * dbHeight, 0)
                                    Dim Line4 As New Autodesk.AutoCAD.DatabaseServices.Line(point7, point8)

                                    Line4.SetDatabaseDefaults()
                                    Line4.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line4)
                                    myT.AddNewlyCreatedDBObject(Line4, True)

                                    iDodai = Len(strTDiem)
                                    If iDodai < Len(Format(H, "0.000")) Then iDodai = Len(Format(H, "0.00"))
                                    iDodai = iDodai - 1

                                    ' Same start as the other leaders, one height to the right of
                                    ' the point.
                                    Dim point9 As New Geometry.Point3d(y + dbHeight, x, 0)
                                    Dim point10 As New Geometry.Point3d(y + 1 * dbHeight + iDodai * dbHeight, x + 0 * dbHeight, 0)
                                    Dim Line5 As New Autodesk.AutoCAD.DatabaseServices.Line(point9, point10)

                                    Line5.SetDatabaseDefaults()
                                    Line5.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(Line5)
                                    myT.AddNewlyCreatedDBObject(Line5, True)

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextBottom
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x + dbHeight / 4, H)
                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = strTDiem
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                    Using acMtext As DBText = New DBText()
                                        acMtext.SetDatabaseDefaults()
                                        acMtext.Position = PToaDo

                                        acMtext.HorizontalMode = TextHorizontalMode.TextCenter
                                        acMtext.VerticalMode = TextVerticalMode.TextTop
                                        acMtext.AlignmentPoint = New Point3d(y + 1 * dbHeight + iDodai * dbHeight / 2, x - dbHeight / 4, H)

                                        acMtext.Height = dbHeight
                                        acMtext.WidthFactor = dbWidth
                                        acMtext.TextString = Format(H, "0.000")
                                        acMtext.Layer = acDiavat
                                        ' Add the new object to the block table record and the transaction
                                        acBlkTblRec.AppendEntity(acMtext)
                                        myT.AddNewlyCreatedDBObject(acMtext, True)
                                    End Using

                                Case Else

                                    ' Any other code: if it names a block in the drawing, such as
                                    ' one cloned from Block.dwg at the start, that block is
                                    ' inserted at (y, x, 0) with scale 1. The row's elevation is
                                    ' not used as Z here, unlike the attribute block.
                                    x = Val(BangXYH.Rows(i - 1).Cells(1).Value)
                                    y = Val(BangXYH.Rows(i - 1).Cells(2).Value)
                                    ' scGhichu becomes the cell value itself, the same text
                                    ' already read at the start of this branch.
                                    scGhichu = BangXYH.Rows(i - 1).Cells(4).Value

                                    Dim db1 As Autodesk.AutoCAD.DatabaseServices.Database = Autodesk.AutoCAD.DatabaseServices.HostApplicationServices.WorkingDatabase
                                    ' t runs on the working database. When that is the active
                                    ' drawing, t nests inside myT, so its Commit only becomes
                                    ' permanent once myT commits.
                                    Using t As Transaction = db1.TransactionManager.StartTransaction()
                                        Dim bt As BlockTable
                                        Dim btr1 As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
                                        bt = DirectCast(t.GetObject(db1.BlockTableId, OpenMode.ForRead),  _
                                                        Autodesk.AutoCAD.DatabaseServices.BlockTable)
                                        If bt.Has(scGhichu) = True Then
                                            ' Opened with forceOpenOnLockedLayer True, though only
                                            ' the definition's ObjectId is used for the reference.
                                            btr1 = DirectCast(t.GetObject(bt(scGhichu), Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite, False, True),  _
                                                              Autodesk.AutoCAD.DatabaseServices.BlockTableRecord)
                                            Dim insertID As ObjectId = btr1.ObjectId

                                            ' Get the model space block
                                            Dim btrMs As Autodesk.AutoCAD.DatabaseServices.BlockTableRecord
                                            ' Model space is fetched through t here, not through
                                            ' the acBlkTblRec of myT.
                                            btrMs = DirectCast(t.GetObject(bt(BlockTableRecord.ModelSpace),  _
                                            Autodesk.AutoCAD.DatabaseServices.OpenMode.ForWrite),  _
                                            Autodesk.AutoCAD.DatabaseServices.BlockTableRecord)

                                            ' Create the new block reference
                                            Dim br As New Autodesk.AutoCAD.DatabaseServices.BlockReference(New Point3d(y, x, 0), insertID)

                                            br.Rotation = 0

                                            btrMs.AppendEntity(br)
                                            t.AddNewlyCreatedDBObject(br, True)
                                            ' Commit sits inside the If, so when the code names no
                                            ' block t is disposed uncommitted, which changes
                                            ' nothing since nothing was added.
                                            t.Commit()
                                        End If
                                    End Using
                            End Select

                            ' Chained codes. A row whose code ends in "+" starts a polyline at its
                            ' own point, and tdiem is gLeft of the code with one character fewer
                            ' than its length. Later rows are scanned in table order. A code equal
                            ' to tdiem adds a vertex and goes on, tdiem & "-" adds a last vertex
                            ' and leaves the line open, and tdiem & "+-" adds a last vertex and
                            ' closes it. With tdiem = "BR", the rows BR+, BR, BR, BR- give an open
                            ' line through four points. A later tdiem & "+" row ends the line open
                            ' before it. If no end code follows, every later matching row up to the
                            ' end of the table is taken.
                            If gRight(scGhichu, 1) = "+" Then
                                Dim tdiem As String
                                x = Val(BangXYH.Rows(i - 1).Cells(1).Value)
                                y = Val(BangXYH.Rows(i - 1).Cells(2).Value)
                                scGhichu = BangXYH.Rows(i - 1).Cells(4).Value
                                ' A start code also reaches the Select Case above first, where it
                                ' is looked up as a block name like any other unknown code.
                                tdiem = gLeft(scGhichu, Len(scGhichu) - 1)
                                Using acPoly As Polyline = New Polyline()
                                    ' PolyN is the index of the last vertex, so each AddVertexAt
                                    ' at PolyN + 1 appends at the end.
                                    Dim PolyN As Integer = 0
                                    ' Add the new object to the block table record and the transaction
                                    acPoly.AddVertexAt(PolyN, New Point2d(y, x), 0, 0, 0)
                                    ' j scans only rows after i. Rows taken as vertices are still
                                    ' plotted on their own when the outer loop reaches them, and
                                    ' if no later row matches, the polyline keeps just its
                                    ' starting vertex.
                                    For j = i + 1 To BangXYH.RowCount
                                        ' scGhichu is overwritten by the scan; the next outer row
                                        ' reads it afresh.
                                        scGhichu = BangXYH.Rows(j - 1).Cells(4).Value
                                        If scGhichu = tdiem & "+" Then Exit For
                                        If scGhichu = tdiem Then
                                            x = Val(BangXYH.Rows(j - 1).Cells(1).Value)
                                            y = Val(BangXYH.Rows(j - 1).Cells(2).Value)
                                            PolyN = PolyN + 1
                                            acPoly.AddVertexAt(PolyN, New Point2d(y, x), 0, 0, 0)
                                        End If
                                        If scGhichu = tdiem & "-" Then
                                            x = Val(BangXYH.Rows(j - 1).Cells(1).Value)
                                            y = Val(BangXYH.Rows(j - 1).Cells(2).Value)
                                            PolyN = PolyN + 1
                                            acPoly.AddVertexAt(PolyN, New Point2d(y, x), 0, 0, 0)
                                            Exit For
                                        End If
                                        If scGhichu = tdiem & "+-" Then

                                            x = Val(BangXYH.Rows(j - 1).Cells(1).Value)
                                            y = Val(BangXYH.Rows(j - 1).Cells(2).Value)
                                            PolyN = PolyN + 1
                                            acPoly.AddVertexAt(PolyN, New Point2d(y, x), 0, 0, 0)
                                            acPoly.Closed = True
                                            Exit For
                                        End If
                                    Next

                                    ' The polyline is added whichever way the scan ended: by an
                                    ' end code, by the next start code or at the end of the table.
                                    acPoly.Layer = acDiavat
                                    acBlkTblRec.AppendEntity(acPoly)
                                    myT.AddNewlyCreatedDBObject(acPoly, True)
                                End Using

                            End If

                        End If
                    End If
                Next

                ' One commit for all rows; nothing made in the loop is kept in the drawing until
                ' this point.
                myT.Commit()

                Dim AcadApp As Object

                ' AcadApplication is the COM application object, reached late-bound through
                ' Object, a call that compiles only with Option Strict Off.
                AcadApp = Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication
                ' Zooming after the commit brings the new entities into view.
                Call AcadApp.ZoomExtents()

                ProgressBar1.Visible = False
                ' The form closes only after a run that reaches this line; if an exception escapes
                ' earlier, it stays open with the progress bar still shown.
                Me.Close()
            End Using

        End Using
    End Sub 'mnuHienThi_Click
End Class 'frmChitiet
