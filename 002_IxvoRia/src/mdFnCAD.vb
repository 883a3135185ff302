' Provides AutoCAD helpers that act on the active document: a zoom routine, an interactive entity
' pick, creating a block definition with two attribute definitions and a circle, and inserting
' that block into model space with its attributes filled in. Each routine reads the active
' document afresh and does its database work inside its own transaction, committed at the end. The
' block routines are linked by the tags "data1" and "data2": Create_AttBlock defines them and
' AddBlock gives them values. So Create_AttBlock must run for a name before AddBlock can insert
' anything under it.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Module mdFnCAD
    ''' <summary>
    ''' Zooms the current view either to a window (pMin, pMax), or around a centre point (pCenter)
    ''' at the current view size. dFactor scales the resulting width and height, and 0 leaves the
    ''' view size unchanged.
    ''' </summary>
    Sub Zoom(ByVal pMin As Point3d, ByVal pMax As Point3d, ByVal pCenter As  _
        Point3d, ByVal dFactor As Double)
        Dim doc As Document = _
            Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database

        ' Use the CVPORT system variable to determine if we're working in
        ' paper space
        Dim IVport As Integer
        IVport = Convert.ToInt32( _
                    Application.GetSystemVariable("CVPORT"))

        ' Get the extents of the current space
        Dim eExtents As New Extents3d
        ' Both corners equal to the default Point3d (the origin) mean "no window given", so the
        ' extents of the space being zoomed are used instead. TileMode True means the Model tab is
        ' current.
        If db.TileMode = True Then
            If pMin.Equals(New Point3d) = True And _
            pMax.Equals(New Point3d) = True Then
                pMin = db.Extmin
                pMax = db.Extmax
            End If
        Else
            ' In paper space and using pspace
            If IVport = 1 Then
                If pMin.Equals(New Point3d) = True And _
                pMax.Equals(New Point3d) = True Then
                    pMin = db.Pextmin
                    pMax = db.Pextmax
                End If
            Else
                ' In paper space and using mspace
                If pMin.Equals(New Point3d) = True And _
                pMax.Equals(New Point3d) = True Then
                    pMin = db.Extmin
                    pMax = db.Extmax
                End If
            End If
        End If

        Dim tr As Transaction = _
            db.TransactionManager.StartTransaction()
        Using tr
            Dim dCenterX As Double, dCenterY As Double, dHeight As Double
            Dim dWidth As Double, dViewRatio As Double
            Using curView As ViewTableRecord = doc.Editor.GetCurrentView
                ' As built, this matrix maps display coordinates to world coordinates (view
                ' direction plane, moved to the target, then untwisted). It is inverted further
                ' down before the extents are transformed.
                Dim WCS2DCS As Matrix3d
                WCS2DCS = Matrix3d.PlaneToWorld(curView.ViewDirection)
                WCS2DCS = Matrix3d.Displacement(curView.Target - _
                    Point3d.Origin) * WCS2DCS
                WCS2DCS = Matrix3d.Rotation(-curView.ViewTwist, _
                    curView.ViewDirection, curView.Target) * WCS2DCS

                ' A centre exactly at the origin counts as "no centre", so the origin itself can't
                ' be requested as a centre. Otherwise the window becomes the current view's size
                ' placed around pCenter.
                If pCenter.DistanceTo(Point3d.Origin) <> 0 Then
                    pMin = New Point3d(pCenter.X - (curView.Width / 2), _
                                        pCenter.Y - (curView.Height / 2), 0)
                    pMax = New Point3d((curView.Width / 2) + pCenter.X, _
                                        (curView.Height / 2) + pCenter.Y, 0)
                End If
                eExtents.AddPoint(pMin)
                eExtents.AddPoint(pMax)
                ' Calculate the view ratio and transform the extents
                dViewRatio = curView.Width / curView.Height
                WCS2DCS = WCS2DCS.Inverse()
                eExtents.TransformBy(WCS2DCS)
                ' With a centre, the current view's width and height are kept. Without one, size
                ' and centre come from the transformed extents; e.g. a min of (0,0) and a max of
                ' (100,20) give width 100, height 20 and centre (50,10).
                If pCenter.DistanceTo(Point3d.Origin) <> 0 Then
                    dWidth = curView.Width
                    dHeight = curView.Height
                    ' The centre is moved into display coordinates only when dFactor is 0. With a
                    ' nonzero factor it is used as given.
                    If dFactor = 0 Then
                        pCenter = pCenter.TransformBy(WCS2DCS)
                    End If
                    dCenterX = pCenter.X
                    dCenterY = pCenter.Y
                Else
                    dWidth = eExtents.MaxPoint.X - eExtents.MinPoint.X
                    dHeight = eExtents.MaxPoint.Y - eExtents.MinPoint.Y
                    dCenterX = (eExtents.MaxPoint.X + _
                        eExtents.MinPoint.X) * 0.5
                    dCenterY = (eExtents.MaxPoint.Y + eExtents.MinPoint.Y) * _
                        0.5
                End If
                ' Adjust the dimensions based on the view ratio
                If dWidth > (dHeight * dViewRatio) Then dHeight = dWidth / dViewRatio
                ' With dFactor 0 only the centre point changes. A factor of 2, for example,
                ' doubles both dimensions, which zooms out.
                If dFactor <> 0.0 Then
                    curView.Height = dHeight * dFactor
                    curView.Width = dWidth * dFactor
                End If
                ' Set the view to be centered on the calculated point
                curView.CenterPoint = New Point2d(dCenterX, dCenterY)

                ' Set the new current view based on the provided center and
                ' zoom factor
                doc.Editor.SetCurrentView(curView)
            End Using

            tr.Commit()
        End Using

    End Sub
    ''' <summary>
    ''' Prompts for one entity and returns its ObjectId, boxed as Object because no return type is
    ''' declared.
    ''' </summary>
    Function Get_EntId()
        Dim doc As Document = _
        Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        Dim pneOptions As PromptEntityOptions = New PromptEntityOptions _
                    ("" & vbLf & "Chọn đối tượng trên bản vẽ: ")
        ' Pressing Enter without picking then gives a status other than OK, which falls into the
        ' message branch below.
        pneOptions.AllowNone = True
        Dim pneResult As PromptEntityResult
        pneResult = doc.Editor.GetEntity(pneOptions)
        If pneResult.Status = PromptStatus.OK Then
            Return pneResult.ObjectId
        Else
            doc.Editor.WriteMessage("Chưa chọn được đối tượng.")
            ' The caller gets Nothing, not ObjectId.Null, when the pick is cancelled or empty.
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' Defines, or redefines, the block named My_Attblock with attribute definitions "data1" at
    ''' (0,0.5) and "data2" at (0,-0.5), both 1 unit high in the current text style, and a circle of
    ''' radius 1 at the origin.
    ''' </summary>
    Sub Create_AttBlock(ByVal My_Attblock As String)
        Dim doc As Document = _
            Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        Dim Tr As Transaction = db.TransactionManager.StartTransaction
        Using Tr
            Dim Att1 As New AttributeDefinition()
            Att1.Tag = "data1"
            Att1.Prompt = "data1_default_Value"
            Att1.Position = New Point3d(0, 0.5, 0)
            Att1.TextStyle = db.Textstyle
            Att1.Height = 1
            Dim Att2 As New AttributeDefinition()
            Att2.Tag = "data2"
            Att2.Prompt = "data2_default_Value"
            Att2.Position = New Point3d(0, -0.5, 0)
            Att2.TextStyle = db.Textstyle
            Att2.Height = 1
            Dim Cir1 As New Circle
            Cir1.Center = New Point3d(0, 0, 0)
            Cir1.Radius = 1
            Dim Bt As BlockTable = Tr.GetObject(db.BlockTableId, OpenMode.ForRead)
            Dim BtrTable As New BlockTableRecord
            If Bt.Has(My_Attblock) Then
                ' An existing definition is opened for write, even on a locked layer, and every
                ' entity in it is erased. The new contents then replace the old ones rather than
                ' being added to them.
                BtrTable = Tr.GetObject(Bt.Item(My_Attblock), OpenMode.ForWrite, False, True)
                For Each Idx As ObjectId In BtrTable
                    Dim Ent As Entity = Tr.GetObject(Idx, OpenMode.ForWrite)
                    Ent.Erase()
                Next
            Else
                ' For a new name, the block table must be upgraded to write before Add. The record
                ' must also be registered with the transaction, or it would not be kept on commit.
                BtrTable.Name = My_Attblock
                Bt.UpgradeOpen()
                Bt.Add(BtrTable)
                Tr.AddNewlyCreatedDBObject(BtrTable, True)
            End If
            BtrTable.AppendEntity(Att1)
            Tr.AddNewlyCreatedDBObject(Att1, True)
            BtrTable.AppendEntity(Att2)
            Tr.AddNewlyCreatedDBObject(Att2, True)
            BtrTable.AppendEntity(Cir1)
            Tr.AddNewlyCreatedDBObject(Cir1, True)
            ' The definition is marked as millimetres, which affects how it is scaled when
            ' inserted into drawings with other units.
            BtrTable.Units = UnitsValue.Millimeters
            Tr.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Inserts one reference to block My_Attblock into model space and creates an attribute for
    ''' each non-constant attribute definition. If the block doesn't exist, nothing is added, but
    ''' the transaction still commits.
    ''' </summary>
    Sub AddBlock(ByVal My_Attblock As String)
        Dim db As Database = Application.DocumentManager.MdiActiveDocument.Database
        Dim Tr As Transaction = db.TransactionManager.StartTransaction
        Using Tr
            Dim BlockName As String = My_Attblock
            Dim block As BlockTable = TryCast(db.BlockTableId.GetObject(OpenMode.ForRead), BlockTable)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = TryCast(block(BlockTableRecord.ModelSpace).GetObject(OpenMode.ForWrite), _
                         BlockTableRecord)
            If block.Has(My_Attblock) = True Then
                Dim acBlkTbl As BlockTableRecord
                acBlkTbl = TryCast(block(BlockName).GetObject(OpenMode.ForRead), _
                        BlockTableRecord)
                Dim acBlkRef As BlockReference
                ' The insertion point is fixed at (2,4,6) with default scale and rotation.
                acBlkRef = New BlockReference(New Point3d(2, 4, 6), acBlkTbl.ObjectId)
                ' The reference is appended to model space and registered before any attributes
                ' are attached to it.
                acBlkTblRec.AppendEntity(acBlkRef)
                Tr.AddNewlyCreatedDBObject(acBlkRef, True)
                For Each ObjAttdef As ObjectId In acBlkTbl
                    Dim dbObj As DBObject = ObjAttdef.GetObject(OpenMode.ForRead)
                    Dim acAttDef As AttributeDefinition = TryCast(dbObj, AttributeDefinition)
                    ' Non-attribute entities, such as the circle, and constant attributes are
                    ' skipped, because constant values live in the definition itself.
                    If Not acAttDef Is Nothing AndAlso Not acAttDef.Constant Then
                        Dim acAttRef As AttributeReference = _
                            New AttributeReference()
                        ' Copies the definition's properties and places the attribute using the
                        ' reference's transform, so it lands where the definition puts it relative
                        ' to the insertion point.
                        acAttRef.SetAttributeFromBlock(acAttDef, _
                            acBlkRef.BlockTransform)
                        ' "data1" gets "att11", and every other tag, including "data2", gets
                        ' "att22".
                        If acAttDef.Tag = "data1" Then
                            acAttRef.TextString = "att11"
                        Else
                            acAttRef.TextString = "att22"
                        End If
                        acBlkRef.AttributeCollection.AppendAttribute(acAttRef)
                        Tr.AddNewlyCreatedDBObject(acAttRef, True)
                    End If
                Next
            End If
            Tr.Commit()
        End Using
    End Sub
    Sub AddVertexOnPolyline(ByVal addPoint As Point3d, ByVal editPolyline As Autodesk.AutoCAD.DatabaseServices.Polyline)
    End Sub
End Module
