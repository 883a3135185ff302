Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO

Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry


''' <summary>
''' An AutoCAD extension application whose Initialize and Terminate do nothing. Non-Shared command
''' methods run on an instance that AutoCAD creates for each document.
''' </summary>
Public Class ClsCommandMethod
    Implements Autodesk.AutoCAD.Runtime.IExtensionApplication
    ''' <summary>
    ''' The entry point is a mangled C++ export name and must match the name acad.exe exports
    ''' exactly. The function takes the viewport's native object pointer.
    ''' </summary>
    <DllImport("acad.exe", EntryPoint:="?acedSetCurrentVPort@@YA?AW4ErrorStatus@Acad@@PBVAcDbViewport@@@Z", CallingConvention:=CallingConvention.Cdecl)>
    Public Shared Function acedSetCurrentVPort(ByVal AcDbVport As IntPtr) As IntPtr
    End Function
    <CommandMethod("tkdc")>
    Public Sub TKDC()
        Dim rg As New frmTkdc
        ' Show is modeless, so the command returns while the form stays open. Each call creates a
        ' new form.
        rg.Show()
    End Sub
    <CommandMethod("bsmb")>
    Public Sub BSMB()
        Dim rg As New frmBsmb
        rg.Show()
    End Sub
    <CommandMethod("tsl")>
    Public Sub TrutSL()
        Dim rg As New frmTrutsl
        rg.Show()
    End Sub
    <CommandMethod("sld")>
    Public Sub Chitiet()
        Dim rg As New frmChitiet
        rg.Show()
    End Sub
    <CommandMethod("rd")>
    Public Sub Raidiem()
        Dim rg As New frmRaidiem
        rg.Show()
    End Sub
    <CommandMethod("sd")>
    Public Sub Suadiem()
        Dim rg As New frmPointSurveyEdit
        rg.Show()
    End Sub
    <CommandMethod("ncd")>
    Public Sub NangCaoDo()
        Dim rg As New frmZplus
        rg.Show()
    End Sub
    <CommandMethod("vdm")>
    Public Sub VeDongMuc()
        Dim rg As New frmVeDmuc
        rg.Show()
    End Sub
    <CommandMethod("ZE")>
    Public Sub ZoomExtent()
        Application.AcadApplication.ZoomExtents()
    End Sub
    <CommandMethod("form")>
    Public Sub ShowForm()
        ' This opens the same form as the bsmb command.
        Dim rg As New frmBsmb
        rg.Show()
    End Sub
    <CommandMethod("AngleFromXAxis")>
    Public Sub AngleFromXAxis()
        Dim ptStart As New Point2d(0, 0)
        Dim ptEnd As New Point2d(0, -10)
        ' Angle is measured counterclockwise from +X in radians, from 0 up to 2π. Here the vector
        ' points down, so it is 270°.
        Dim dAngle As Double = ptStart.GetVectorTo(ptEnd).Angle * 180 / System.Math.PI
        ' 450 - a equals (90 - a) + 360, which is the clockwise angle from +Y plus one turn. 270°
        ' gives 180°. Results fall in (90, 450], so any angle under 90° gives more than 360.
        dAngle = 450 - dAngle 'gocxoay
        Application.ShowAlertDialog("Angle from XAxis: " & dAngle)
    End Sub
    Public Sub Initialize() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Initialize
    End Sub
    Public Sub Terminate() Implements Autodesk.AutoCAD.Runtime.IExtensionApplication.Terminate
    End Sub
    <CommandMethod("FilterSelectionSet")>
    Public Sub FilterSelectionSet()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim ed As Editor = doc.Editor
        Dim vals As TypedValue() = New TypedValue(0) {}
        ' DxfCode.Start filters on the entity type name, so only LINE entities can be selected.
        vals.SetValue(New TypedValue(CInt(DxfCode.Start), "LINE"), 0)
        Dim filter As New SelectionFilter(vals)
        Dim res As PromptSelectionResult = ed.GetSelection(filter)

        If res.Status = PromptStatus.OK Then
            Dim ss As SelectionSet = res.Value
            Dim message As String _
                = "Number of objects selected: " & ss.Count.ToString
            Application.ShowAlertDialog(message)
        Else
            Application.ShowAlertDialog("Number of objects selected: 0")
        End If
    End Sub
    <CommandMethod("RTP")>
    Public Shared Sub RegionToPolyline()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        ' Get the current editor
        Dim acDocEd As Editor = acDoc.Editor

        ' Create a prompt for selection options
        Dim eOpts As New PromptEntityOptions(vbLf & "Select a region:")
        eOpts.SetRejectMessage(vbLf & "Must be a region.")
        ' True means exact match, so only Region itself is accepted and classes derived from it
        ' are rejected.
        eOpts.AddAllowedClass(GetType(Region), True)

        ' Select the entity
        Dim eRes As PromptEntityResult = acDocEd.GetEntity(eOpts)

        ' Do nothing if selection was unsuccessful
        If eRes.Status <> PromptStatus.OK Then
            ' A cancelled or failed pick returns before any transaction is started, so the drawing
            ' is unchanged.
            Exit Sub
        End If

        ' Create the base polyline from the region
        ' by exploding the selected region and
        ' converting the resulting arcs and lines
        ' into polyline segments
        Using acTrans As Transaction = acDoc.TransactionManager.StartTransaction()
            ' Open the Block table for read
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            ' Open the Block table record Model space for read
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                        OpenMode.ForRead)

            ' Open the selected region
            Dim acReg As Region
            acReg = TryCast(acTrans.GetObject(eRes.ObjectId, OpenMode.ForRead), Region)

            If Not (acReg Is Nothing) Then
                ' Create a polyline from the Region object
                Dim acBaseObjs As DBObjectCollection
                ' Model space was opened for read and is upgraded to write only once a region has
                ' actually been opened.
                acBaseObjs = PolylineFromRegion(acReg)

                ' Add the new objects to Model space
                ' and the transaction
                acBlkTblRec.UpgradeOpen()

                ' Each returned object is new and not yet in a database. It is appended to model
                ' space first and then registered with the transaction.
                Dim acBaseObj As Entity
                For Each acBaseObj In acBaseObjs
                    acBlkTblRec.AppendEntity(acBaseObj)
                    acTrans.AddNewlyCreatedDBObject(acBaseObj, True)
                Next

                ' Erase the original region
                acReg.UpgradeOpen()
                ' The source region is erased only after its replacement has been appended. Both
                ' changes take effect only together at Commit.
                acReg.Erase()
            End If

            ' Save the new object to the database
            acTrans.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' Explodes a region into simpler pieces. Closed curves are returned unchanged. Open curves are
    ''' chained end to start into new lightweight polylines. Any nested Region in the explode result
    ''' is processed recursively. None of the returned objects is in a database yet, so the caller
    ''' must append them.
    ''' </summary>
    Private Shared Function PolylineFromRegion(
        ByVal reg As Region) As DBObjectCollection
        ' Create a planar polyline from 3D region.
        ' Any arcs and splines present in the region
        ' are converted into a linear series of
        ' polyline vertices

        ' Perform exploding on the region
        ' to reduce it to less complex objects
        Dim polVertex As New DBObjectCollection
        Dim baseObjs As New DBObjectCollection
        reg.Explode(baseObjs)

        ' The plane of the region
        Using regPlane As New Plane(New Point3d(0, 0, 0), reg.Normal)

            ' Set up loop variable to exit once
            ' all of the segments have been moved from
            ' the base object collection
            Dim allDone As Boolean = False

            Dim curSegment As Curve
            Do While allDone = False And baseObjs.Count > 0
                ' Use the first curve as the basis for
                ' defining the sign of bulges
                Dim distSign As Integer = 0
                ' Counts only non-curve pieces of the explode result. Closed curves are never
                ' counted here, because they are moved straight into the output.
                Dim closedSegments As Integer = 0
                ' -1 means no open curve was found in this pass, and then the chaining block below
                ' is skipped.
                Dim firstOpen As Integer = -1
                Dim i As Integer

                ' Analyze the current base object collection
                ' and count the number of closed boundaries
                ' If an open boundary is found, designate it 
                ' as the start segment of the boundary
                For i = 0 To baseObjs.Count - 1
                    ' The bound was fixed when the loop began; after removals it runs past the end.
                    If i >= baseObjs.Count Then Exit For
                    curSegment = TryCast(baseObjs(i), Curve)
                    If curSegment Is Nothing Then
                        ' Non-curve object
                        closedSegments += 1
                    ElseIf curSegment.Closed Then
                        ' Closed curve object
                        polVertex.Add(curSegment)
                        baseObjs.Remove(curSegment)
                        ' Remove shifts the later items down by one, so stepping i back makes the
                        ' next item, now at index i, get examined.
                        i -= 1
                    Else
                        ' Open curve object
                        distSign += 1
                        If firstOpen = -1 Then
                            firstOpen = i
                        End If
                    End If
                Next i

                ' Assuming there is an open curve,
                ' find all the polyline vertices
                ' going in a consecutive sequence.
                ' Closed objects are treated like
                ' closed polylines
                If firstOpen >= 0 Then
                    ' The first open curve becomes the start of the chain. Its start and end
                    ' points seed the polyline.
                    Dim useCurve As Curve = baseObjs(firstOpen)
                    Dim curEntity As DBObject
                    Dim totSegments As Integer

                    ' Create a new polyline
                    Dim acPoly As New Polyline()

                    ' The new polyline takes its common entity properties from the source region,
                    ' not from the current drawing settings.
                    acPoly.SetPropertiesFrom(reg)

                    ' This is just a quick way of removing
                    ' the base curve for further
                    ' processing
                    acPoly.AddVertexAt(acPoly.NumberOfVertices,
                                       useCurve.StartPoint.Convert2d(
                                       regPlane), BulgeFromCurve(useCurve, False), 0, 0)
                    ' Vertices are 2D coordinates in regPlane, which passes through the world
                    ' origin along the region's normal. The first vertex already holds useCurve's
                    ' bulge unflipped, because useCurve is walked from start to end. This end
                    ' vertex starts at bulge 0 until a following arc sets it.
                    acPoly.AddVertexAt(acPoly.NumberOfVertices,
                                       useCurve.EndPoint.Convert2d(
                                       regPlane), 0, 0, 0)

                    ' The curve is removed before the remaining count is taken. That count plus
                    ' one seeds the inner loop so its first pass always runs. Each later pass
                    ' continues only if the previous pass consumed a segment and open curves still
                    ' remain.
                    baseObjs.Remove(useCurve)

                    ' startPt is the free end of the chain. The next segment must touch it at
                    ' either its start or its end point.
                    Dim startPt As Point3d = useCurve.EndPoint

                    ' useCurve is disposed only after its end point has been copied into startPt.
                    useCurve.Dispose()

                    'Assign the total number of segment to start
                    'processing the segments
                    totSegments = baseObjs.Count + 1

                    'Process open curve segments in sequence,
                    'adding the appropriate bulge arc to a
                    'polyline
                    Do While baseObjs.Count > closedSegments _
                        And baseObjs.Count < totSegments

                        ' Set the total number of segments
                        ' for the inner loop to the remaining
                        ' segments, which resets the checking criteria
                        totSegments = baseObjs.Count

                        ' Loop through the other objects
                        ' looking for open curves that continue
                        ' from the current end point
                        For Each curEntity In baseObjs
                            ' Each pass takes one matching segment at most. The For Each is left
                            ' right after the removal from baseObjs, so the loop never goes on
                            ' over the changed collection.
                            curSegment = TryCast(curEntity, Curve)
                            If curSegment IsNot Nothing Then
                                If curSegment.StartPoint = startPt _
                                    Or curSegment.EndPoint = startPt Then
                                    ' True when the segment's end point touches the chain, meaning
                                    ' it is traversed backwards and its bulge sign must flip.
                                    Dim bulge As Double =
                                    BulgeFromCurve(curSegment, (curSegment.EndPoint = startPt))
                                    If bulge <> 0 Then
                                        ' A bulge on vertex n shapes the segment from vertex n to
                                        ' vertex n+1. It goes on the last vertex, which sits at
                                        ' startPt where this segment begins. Zero is skipped
                                        ' because new vertices already carry 0.
                                        acPoly.SetBulgeAt(
                                        acPoly.NumberOfVertices - 1, bulge)
                                    End If

                                    ' Continue from the other end
                                    ' of the segment
                                    If curSegment.StartPoint = startPt Then
                                        ' The chain continues from whichever end of the segment
                                        ' did not touch startPt.
                                        startPt = curSegment.EndPoint
                                    Else
                                        startPt = curSegment.StartPoint
                                    End If

                                    ' Add the new vertex to the end
                                    ' of the polyline
                                    acPoly.AddVertexAt(acPoly.NumberOfVertices,
                                                           startPt.Convert2d(regPlane), 0, 0, 0)

                                    ' Erase the consumed segment
                                    baseObjs.Remove(curSegment)

                                    ' Dispose of the consumed segment
                                    curSegment.Dispose()

                                    ' Exit this loop to avoid processing all
                                    ' subsequent objects in the collection
                                    Exit For
                                End If
                            End If
                        Next curEntity
                    Loop

                    ' Normally now we'd transform and explode this
                    ' polyline to join with any arcs that may have had
                    ' non-zero bulge values assigned, but this would
                    ' explode any splines that may be present and
                    ' add a lot of complexity to the sample, so we will
                    ' assume that the polylines created from the linear
                    ' elements in the region are sufficient for the
                    ' purposes of this exercise without any additional
                    ' arcs.

                    ' Transform the polyline to world coordinates
                    ' and add it to the DBObjectCollection
                    acPoly.TransformBy(Matrix3d.PlaneToWorld(regPlane))
                    ' The polyline is added only after it has been mapped from regPlane back to
                    ' world coordinates.
                    polVertex.Add(acPoly)

                    ' End the loop if all open curves have been processed
                    If baseObjs.Count = closedSegments Then
                        ' Only non-curve pieces are left, so no further chain can be built from
                        ' this explode result.
                        allDone = True
                    End If
                End If

                ' If open curves and curves remain, process the contained
                ' regions into polyline boundaries
                If closedSegments > 0 And baseObjs.Count > 0 Then
                    Dim curEntity As DBObject
                    For Each curEntity In baseObjs
                        ' Non-curve pieces that are not regions are skipped here and stay in
                        ' baseObjs.
                        Dim segRegion As Region = TryCast(curEntity, Region)
                        If segRegion IsNot Nothing Then
                            ' Process the region as a member
                            ' of the closed boundaries
                            Dim tempVertex As DBObjectCollection =
                            PolylineFromRegion(segRegion)
                            ' The polylines and closed curves of the nested region join this
                            ' level's output in the order they were produced.
                            For Each curVertex As DBObject In tempVertex
                                polVertex.Add(curVertex)
                            Next
                            ' The nested region is removed and disposed only after its output has
                            ' been copied over.
                            baseObjs.Remove(segRegion)

                            ' Dispose of the processed region,
                            ' it is no longer needed
                            segRegion.Dispose()
                        End If
                    Next curEntity
                End If

                ' If only curves remain but there are no open
                ' segments, then terminate the loop
                If baseObjs.Count = 0 Then
                    allDone = True
                End If
            Loop
        End Using

        ' Returns both the closed curves taken unchanged from the explode and the new polylines.
        ' The caller owns all of them.
        Return polVertex
    End Function
    Private Shared Function BulgeFromCurve(ByVal cv As Curve,
        ByVal clockwise As Boolean) As Double
        ' Create the bulge factor if object is an arc

        Dim bulge As Double = 0
        Dim arc As Arc = TryCast(cv, Arc)
        If arc IsNot Nothing Then
            Dim start As Double
            If arc.StartAngle > arc.EndAngle Then
                ' 8 * Atan(1) equals 2π. When StartAngle is greater than EndAngle the arc passes
                ' through angle 0, so the start is moved back one full turn to keep the sweep
                ' positive. For example, start 350° and end 10° gives start -10° and a sweep of
                ' 20°.
                start = arc.StartAngle - 8 * System.Math.Atan(1)
            Else
                start = arc.StartAngle
            End If
            ' Bulge is the tangent of 1/4 included angle
            bulge = System.Math.Tan((arc.EndAngle - start) / 4)
            ' A negative bulge bends the other way. It is used when the segment is walked from its
            ' end point back to its start point.
            If clockwise Then bulge = -bulge
        End If
        Return bulge
    End Function
    Private Shared Sub ListEmployee(ByVal employeeId As ObjectId, ByRef saEmployeeList As String())

        Dim acCurDb As Database = HostApplicationServices.WorkingDatabase
        Dim nEmployeeDataIndex As Integer = 0

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            ' Open the dictionary
            Dim acEmpEnt As Autodesk.AutoCAD.DatabaseServices.Entity =
                acTrans.GetObject(employeeId, OpenMode.ForRead, False)
            If TypeOf acEmpEnt Is BlockReference Then
                Dim bFoundData As Boolean = True
                Dim xrecEmployeeData As Xrecord = Nothing

                ' A missing extension dictionary or a missing entry makes GetObject or GetAt
                ' throw. The reference is then skipped and the array is left as it was.
                Try
                    ' Open block reference Object Data Dictionary
                    Dim acBlkRf As BlockReference = acEmpEnt
                    Dim ddExtensionDict As DBDictionary =
                    acTrans.GetObject(acBlkRf.ExtensionDictionary,
                                      OpenMode.ForRead, False)

                    ' Open Data Dictionary
                    xrecEmployeeData =
                        acTrans.GetObject(ddExtensionDict.GetAt("EmployeeData"), OpenMode.ForRead, False)
                Catch
                    bFoundData = False
                End Try

                ' The dictionary lookups below run outside the Try block, so a missing division or
                ' manager entry throws out to the caller.
                If bFoundData Then
                    ' Resize the employee list array
                    ReDim Preserve saEmployeeList(saEmployeeList.GetUpperBound(0) + 4)

                    ' Add data to employee list array
                    Dim rbData As TypedValue = xrecEmployeeData.Data.AsArray()(0)
                    ' Each value gets a trailing line feed so that WriteMessage prints one value
                    ' per line.
                    saEmployeeList.SetValue(String.Format("{0}" & vbLf, rbData.Value), nEmployeeDataIndex)
                    nEmployeeDataIndex += 1

                    rbData = xrecEmployeeData.Data.AsArray()(1)
                    saEmployeeList.SetValue(String.Format("{0}" & vbLf, rbData.Value), nEmployeeDataIndex)
                    nEmployeeDataIndex += 1

                    rbData = xrecEmployeeData.Data.AsArray()(2)
                    Dim DepartmentCode As String = rbData.Value
                    saEmployeeList.SetValue(String.Format("{0}" & vbLf, rbData.Value), nEmployeeDataIndex)
                    nEmployeeDataIndex += 1

                    ' Open Named Object Dictionary
                    Dim ddNamedObjDict As DBDictionary =
                        acTrans.GetObject(acCurDb.NamedObjectsDictionaryId,
                                          OpenMode.ForRead, False)

                    ' Open Department Dictionary Reference
                    Dim ddDeptDict As DBDictionary =
                        acTrans.GetObject(ddNamedObjDict.GetAt("ACME_DIVISION"), OpenMode.ForRead)

                    ' Open specific Department Dictionary
                    Dim ddDivision As DBDictionary =
                        acTrans.GetObject(ddDeptDict.GetAt(xrecEmployeeData.Data.AsArray()(2).Value), OpenMode.ForRead)

                    ' Open Department Manager Object Reference
                    Dim xrecDeptMgrData As Xrecord = acTrans.GetObject(ddDivision.GetAt("Department Manager"),
                                                                       OpenMode.ForRead)

                    ' Add data to employee list array
                    rbData = xrecDeptMgrData.Data.AsArray()(0)
                    saEmployeeList.SetValue(String.Format("{0}" & vbLf, rbData.Value), nEmployeeDataIndex)
                    nEmployeeDataIndex += 1

                End If
            End If

            ' Save the new object to the database
            acTrans.Commit()

        End Using

    End Sub
    <CommandMethod("LISTEMPLOYEES")>
    Public Sub List()
        ' Function uses the Click-and-Drop
        ' area for selecting entities

        ' Get the current document editor
        Dim acDocEd As Editor = Application.DocumentManager.MdiActiveDocument.Editor

        Try
            ' Create a TypedValue array to define the filter criteria
            Dim acTypValAr As TypedValue() = New TypedValue(0) {}
            acTypValAr.SetValue(New TypedValue(CInt(DxfCode.Start), "INSERT"), 0)

            Dim acSelFtr As New SelectionFilter(acTypValAr)

            Dim objIdEmployee As ObjectId
            Dim objIdEmployees As ObjectId()

            Dim acSSPrompt As PromptSelectionResult
            Dim acSSPrtOpt As New PromptSelectionOptions()

            acSSPrompt = acDocEd.GetSelection(acSSPrtOpt, acSelFtr)

            ' Do nothing if selection is unsuccessful
            If acSSPrompt.Status <> PromptStatus.OK Then
                Return
            End If

            Dim acSSet As SelectionSet = acSSPrompt.Value()

            ' Convert the SelectionSet object to an array of ObjectId objects
            objIdEmployees = acSSet.GetObjectIds()

            ' Five slots, 0 to 4. The whole array is printed after every reference, including
            ' slots written for earlier references.
            Dim saEmployeeList(4) As String
            For Each objIdEmployee In objIdEmployees
                ListEmployee(objIdEmployee, saEmployeeList)

                ' Display the employee list
                For Each sEmployee As String In saEmployeeList
                    acDocEd.WriteMessage(sEmployee)
                Next
                acDocEd.WriteMessage("----------------------" & vbCrLf)

            Next

        Catch ex As System.Exception
            ' An exception from any reference ends the listing for all the references that come
            ' after it.
            acDocEd.WriteMessage("Error Listing Employees: " & ex.Message)
        End Try

    End Sub
    <CommandMethod("PB")>
    Public Sub ProgressBarManaged()
        ' This method shows a simple progress bar
        ' using the managed class ProgressMeter

        ' Create an instance of the ProgressMeter class
        Dim pm As New ProgressMeter

        ' Start the progress meter with a string label
        ' and provide the number of steps immediately
        ' afterwards
        pm.Start("Testing Progress Bar")
        pm.SetLimit(100)

        Dim i As Integer
        ' 101 steps of 5 ms each take about half a second in all.
        For i = 0 To 100

            ' Do something that takes time
            System.Threading.Thread.Sleep(5)

            ' Update the progress bar
            pm.MeterProgress()
        Next

        ' Clean up
        pm.Stop()
    End Sub
    <CommandMethod("Create3DMesh")>
    Public Sub Create3DMesh()
        ' Get the current database and start a transaction
        Dim acCurDb As Database
        acCurDb = Application.DocumentManager.MdiActiveDocument.Database

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table record Model space for write
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite)
            Dim acPolyMesh3d As New PolygonMesh

            acPolyMesh3d.SetDatabaseDefaults()
            ' MSize times NSize gives the vertex grid, here 3 by 3.
            acPolyMesh3d.MSize = 3
            acPolyMesh3d.NSize = 3
            ' The mesh is made database-resident before any vertex is appended. Each vertex is
            ' then registered with the transaction.
            acBlkTblRec.AppendEntity(acPolyMesh3d)
            acTrans.AddNewlyCreatedDBObject(acPolyMesh3d, True)

            ' Create an array of 3D points
            Dim meshPoints As New Point3dCollection

            meshPoints.Add(New Point3d(0, 0, 20))
            meshPoints.Add(New Point3d(2, 10, 1))
            meshPoints.Add(New Point3d(4, 0, 10))
            meshPoints.Add(New Point3d(0, 2, 0))
            meshPoints.Add(New Point3d(2, 12, 31))
            meshPoints.Add(New Point3d(14, 2, 0))
            meshPoints.Add(New Point3d(0, 4, 20))
            meshPoints.Add(New Point3d(2, 4, 12))
            meshPoints.Add(New Point3d(34, 14, 20))

            For Each pt As Point3d In meshPoints
                Dim vertex As New Autodesk.AutoCAD.DatabaseServices.PolygonMeshVertex(pt)
                acPolyMesh3d.AppendVertex(vertex)
                acTrans.AddNewlyCreatedDBObject(vertex, True)
            Next

            ' Save the new object to the database
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("CreateCompositeRegions")>
    Public Sub CreateCompositeRegions()
        ' Get the current database and start a transaction
        Dim acCurDb As Database
        acCurDb = Application.DocumentManager.MdiActiveDocument.Database

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table record Model space for write
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite)
            Dim acCir As New Circle
            acCir.SetDatabaseDefaults()
            acCir.Center = New Point3d(4, 4, 0)
            acCir.Radius = 2

            Dim acCir2 As New Circle
            acCir2.SetDatabaseDefaults()
            acCir2.Center = New Point3d(4, 4, 0)
            acCir2.Radius = 1

            Dim acDBObjColl As New DBObjectCollection
            acDBObjColl.Add(acCir)
            acDBObjColl.Add(acCir2)

            'Create a region
            Dim acDBObjCollTemp As DBObjectCollection
            acDBObjCollTemp = New DBObjectCollection
            acDBObjCollTemp = Region.CreateFromCurves(acDBObjColl)

            'Boolean the regions
            Dim acRegion1 As Region = DirectCast(acDBObjCollTemp(0), Region)
            Dim acRegion2 As Region = DirectCast(acDBObjCollTemp(1), Region)

            ' The regions are compared by area so the smaller one is always subtracted, whatever
            ' order CreateFromCurves returns them in. Radii 2 and 1 give areas 4π ≈ 12.57 and π ≈
            ' 3.14, leaving a ring of 3π ≈ 9.42.
            If acRegion1.Area > acRegion2.Area Then
                acRegion1.BooleanOperation(BooleanOperationType.BoolSubtract, acRegion2)
                ' The subtracted region was never added to the database, so it is disposed here.
                acRegion2.Dispose()

                acBlkTblRec.AppendEntity(acRegion1)
                acTrans.AddNewlyCreatedDBObject(acRegion1, True)
            Else
                acRegion2.BooleanOperation(BooleanOperationType.BoolSubtract, acRegion1)
                acRegion1.Dispose()

                acBlkTblRec.AppendEntity(acRegion2)
                acTrans.AddNewlyCreatedDBObject(acRegion2, True)
            End If

            'Clean up
            acCir.Dispose()
            ' The circles were only input for CreateFromCurves and were never appended to the
            ' database.
            acCir2.Dispose()

            ' Save the new object to the database
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("AddRegion")>
    Public Sub AddRegion()
        ' Get the current database and start a transaction
        Dim acCurDb As Database
        acCurDb = Application.DocumentManager.MdiActiveDocument.Database

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table record Model space for write
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite)
            Dim acCir As New Circle

            Using acCir
                acCir.SetDatabaseDefaults()
                acCir.Center = New Point3d(2, 2, 0)
                acCir.Radius = 5

                Dim acDBObjColl As New DBObjectCollection
                acDBObjColl.Add(acCir)

                'Create a region
                Dim acDBObjCollTemp As DBObjectCollection
                acDBObjCollTemp = New DBObjectCollection
                acDBObjCollTemp = Region.CreateFromCurves(acDBObjColl)

                Dim acRegion As Region = DirectCast(acDBObjCollTemp(0), Region)

                acBlkTblRec.AppendEntity(acRegion)
                acTrans.AddNewlyCreatedDBObject(acRegion, True)
            End Using

            ' Save the new object to the database
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("sl")>
    Public Sub SelectObjectsOnscreen()
        ' Get the current database and start a transaction
        Dim acCurDb As Database
        acCurDb = Application.DocumentManager.MdiActiveDocument.Database

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acSSPrompt As PromptSelectionResult

            acSSPrompt = Application.DocumentManager.MdiActiveDocument.Editor.GetSelection()

            ' Check the status of the selection
            If acSSPrompt.Status = PromptStatus.OK Then
                Dim acSSet As SelectionSet
                acSSet = acSSPrompt.Value

                For Each acSSObj As SelectedObject In acSSet
                    ' Open the selected object for write
                    If Not IsDBNull(acSSObj) Then
                        Dim acEnt As Entity
                        acEnt = acTrans.GetObject(acSSObj.ObjectId,
                                                 OpenMode.ForWrite)

                        If Not IsDBNull(acEnt) Then
                            ' Colour changes are saved only on the OK path. Otherwise the
                            ' transaction is disposed without a commit.
                            acEnt.ColorIndex = 3
                            MsgBox(acEnt.GetType().ToString)
                            If TypeOf (acEnt) Is Region Then
                                MsgBox("Đây là kiểu block")
                            End If

                        End If
                    End If
                Next

                Application.ShowAlertDialog("Number of objects in " &
                "Pickfirst selection: " & acSSet.Count.ToString)

                acTrans.Commit()
            End If
        End Using
    End Sub
    <CommandMethod("CheckForPickfirstSelection",
                   CommandFlags.UsePickSet)>
    Public Sub CheckForPickfirstSelection()
        Dim acDocEd As Editor
        acDocEd = Application.DocumentManager.MdiActiveDocument.Editor

        Dim acSSPrompt As PromptSelectionResult

        ' The UsePickSet flag on this command lets SelectImplied see the objects selected before
        ' the command started.
        acSSPrompt = acDocEd.SelectImplied()

        If acSSPrompt.Status = PromptStatus.OK Then
            Dim acSSet As SelectionSet
            acSSet = acSSPrompt.Value

            Application.ShowAlertDialog("Number of objects in " &
                "Pickfirst selection: " & acSSet.Count.ToString)
        Else
            Application.ShowAlertDialog("Number of objects in " &
                "Pickfirst selection: 0")
        End If

        ' clear the PickFirst selection set
        Dim idArr() As ObjectId
        ' idArr is never assigned, so Nothing is passed, which clears the pickfirst set before the
        ' new prompt.
        acDocEd.SetImpliedSelection(idArr)

        ' request for objects to be selected in the drawing area
        acSSPrompt = acDocEd.GetSelection()

        If acSSPrompt.Status = PromptStatus.OK Then
            Dim acSSet As SelectionSet
            acSSet = acSSPrompt.Value

            Application.ShowAlertDialog("Number of objects selected: " &
                acSSet.Count.ToString)
        Else
            Application.ShowAlertDialog("Number of objects selected: 0")
        End If
    End Sub
    <CommandMethod("GetStringFromUser")>
    Public Sub GetStringFromUser()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument

        ' Get the editor from the document
        Dim acDocEd As Editor = acDoc.Editor

        ' Create the string options object for name
        Dim acStrOpts As PromptStringOptions

        ' Create the prompt string options object
        acStrOpts = New PromptStringOptions(vbLf & "Enter your name: ")

        ' Configure the prompt string options object
        acStrOpts.AllowSpaces = True

        ' Get the prompt result results
        Dim acPrStrRes As PromptResult
        acPrStrRes = acDocEd.GetString(acStrOpts)

        Application.ShowAlertDialog("The name entered was: " &
                                    acPrStrRes.StringResult)
    End Sub
    <CommandMethod("TEST1")>
    Public Sub SendStringToExecuteTest()
        Dim acDoc As Document
        acDoc = Application.DocumentManager.MdiActiveDocument
        ' The trailing space acts as Enter and ends the POINT input. The leading underscore
        ' selects the command by its English name. Nothing runs until this command has returned.
        acDoc.SendStringToExecute("_POINT 1,1,0 ",
                                  False, False, True)
    End Sub
    <CommandMethod("FilterMtextWildcard")>
    Public Sub FilterMtextWildcard()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim ed As Editor = doc.Editor
        Dim vals As TypedValue() = New TypedValue(0) {}
        ' The filter matches the REGION entity type.
        vals.SetValue(New TypedValue(CType(DxfCode.Start, Integer), "REGION"), 0)

        Dim filter As New SelectionFilter(vals)
        Dim res As PromptSelectionResult = ed.GetSelection(filter)

        If res.Status = PromptStatus.OK Then
            Dim ss As SelectionSet = res.Value
            Application.ShowAlertDialog("Number of objects selected: " & ss.Count.ToString)
        Else
            Application.ShowAlertDialog("Number of objects selected: 0")
        End If
    End Sub
    <CommandMethod("GetPointsFromUser")>
    Public Sub GetPointsFromUser()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        ' Get the editor from the document
        Dim acDocEd As Editor = acDoc.Editor

        ' Create the point options objects for points
        Dim acPtopt1 As PromptPointOptions = New PromptPointOptions("")
        Dim acPtopt2 As PromptPointOptions = New PromptPointOptions("")
        Dim acPtRes1, acPtRes2 As PromptPointResult
        Dim acPoint1, acPoint2 As Point3d


        ' Create the prompt for the point option objects
        acPtopt1.Message = vbLf & "Enter the start point of the line: "

        ' Get the prompt result results
        acPtRes1 = acDocEd.GetPoint(acPtopt1)
        acPoint1 = acPtRes1.Value

        ' Only Cancel ends the command here. Any other status goes on with whatever Value holds.
        If acPtRes1.Status = PromptStatus.Cancel Then
            Exit Sub
        End If

        acPtopt2.Message = vbLf & "Enter the end point of the line: "
        ' With a base point set, the second prompt draws a rubber-band line from the first point.
        acPtopt2.UseBasePoint = True
        acPtopt2.BasePoint = acPoint1

        ' Get the prompt result results
        acPtRes2 = acDocEd.GetPoint(acPtopt2)
        acPoint2 = acPtRes2.Value

        If acPtRes2.Status = PromptStatus.Cancel Then
            Exit Sub
        End If

        ' Start the transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table record Model space for write
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite)

            ' Create a line between the two points
            Dim acLine As Line
            acLine = New Line(acPoint1, acPoint2)
            acLine.SetDatabaseDefaults()

            ' Add the new object to the block table record and the transaction
            acBlkTblRec.AppendEntity(acLine)
            acTrans.AddNewlyCreatedDBObject(acLine, True)

            ' Zoom to the boundaries of the entities in the drawing  
            acDoc.SendStringToExecute("._zoom _all ", True, False, False)

            ' Save the new line to the database
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("GetKeywordFromUser")>
    Public Sub GetKeywordFromUser()
        ' Get the current document
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument

        ' Get the editor from the document
        Dim acDocEd As Editor = acDoc.Editor

        ' Create the keyword options object for the options
        Dim acKeyOpts As PromptKeywordOptions = New PromptKeywordOptions("")

        ' Create the prompt for the keyword option objects
        acKeyOpts.Message = vbLf & "Enter an option "

        acKeyOpts.Keywords.Add("Line")
        acKeyOpts.Keywords.Add("Circle")
        acKeyOpts.Keywords.Add("Arc")
        ' Enter alone is not accepted, so one of the three keywords must be typed.
        acKeyOpts.AllowNone = False

        ' Get the prompt result results
        Dim acKeyRes As PromptResult = acDocEd.GetKeywords(acKeyOpts)

        Application.ShowAlertDialog("Entered keyword: " & acKeyRes.StringResult)
    End Sub
    <CommandMethod("GetIntegerOrKeywordFromUser")>
    Public Sub GetIntegerOrKeywordFromUser()
        ' Get the current document
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument

        ' Get the editor from the document
        Dim acDocEd As Editor = acDoc.Editor

        ' Create the integer options object for size
        Dim acIntOpts As PromptIntegerOptions = New PromptIntegerOptions("")

        ' Create the keyword options object for query
        acIntOpts.Message = vbCrLf & "Enter the size or "
        ' Zero and negative integers are rejected at the prompt. Only positive values or keywords
        ' are accepted.
        acIntOpts.AllowZero = False
        acIntOpts.AllowNegative = False
        acIntOpts.Keywords.Add("Big")
        acIntOpts.Keywords.Add("Small")
        acIntOpts.Keywords.Add("Regular")
        ' Default names the keyword offered when the user accepts the default.
        acIntOpts.Keywords.Default = "Regular"
        acIntOpts.AllowNone = True
        Dim acIntRes As PromptIntegerResult = acDocEd.GetInteger(acIntOpts)

        If acIntRes.Status = PromptStatus.Keyword Then
            ' A keyword was entered
            Application.ShowAlertDialog("Entered keyword: " &
                               acIntRes.StringResult)
        Else
            ' An integer was entered
            Application.ShowAlertDialog("Entered value: " & acIntRes.Value.ToString)
        End If
    End Sub
    <CommandMethod("CreateLeader")>
    Public Sub CreateLeader()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        ' Start a transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table record Model space for write
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite)

            ' Create the new leader
            Dim ldrObj As New Leader
            ldrObj.SetDatabaseDefaults()

            ' Add vertices to the leader in WCS
            ldrObj.AppendVertex(New Point3d(0, 0, 0))
            ldrObj.AppendVertex(New Point3d(4, 4, 0))
            ldrObj.AppendVertex(New Point3d(4, 5, 0))
            ldrObj.HasArrowHead = True
            ' Add the new leader object to the block table record and the transaction
            acBlkTblRec.AppendEntity(ldrObj)
            acTrans.AddNewlyCreatedDBObject(ldrObj, True)

            ' Save the changes and dispose of the transaction
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("ToggleSpace")>
    Public Sub ToggleSpace()
        ' Get the current document
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim iCvport As Integer = CInt(Application.GetSystemVariable("CVPORT"))

        Dim iTileMode As Integer = CInt(Application.GetSystemVariable("TILEMODE"))


        ' Check the value of the TILEMODE system variable
        ' If 0, then we are either in a Floating Model tab
        ' or a Paper Space layout
        If iTileMode = 0 Then
            ' Switch to Paper Space if the CVPORT variable is 2,
            ' otherwise switch to Model Space
            If iCvport = 2 Then
                acDoc.Editor.SwitchToPaperSpace()
            Else
                acDoc.Editor.SwitchToModelSpace()
            End If
        Else
            ' Otherwise set the TILEMODE variable to 0

            Application.SetSystemVariable("TILEMODE", 0)
        End If
    End Sub
    <CommandMethod("CreateFloatingViewport")>
    Public Sub CreateFloatingViewport()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database


        ' Start a transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table record Paper space for write
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.PaperSpace),
                                            OpenMode.ForWrite)

            ' Switch to Paper Space
            Application.SetSystemVariable("TILEMODE", 0)
            ' TILEMODE 0 leaves the Model tab, so the paper-space editor switch that follows
            ' applies to a layout.
            acDoc.Editor.SwitchToPaperSpace()

            ' Create a viewport in the Paper Space layout
            Dim acViewport As New Viewport()
            acViewport.SetDatabaseDefaults()

            ' Assign the viewport to an arbitrary center point
            acViewport.CenterPoint = New Point3d(200, 20, 0)

            ' Size the viewport
            acViewport.Width = 60
            acViewport.Height = 120

            ' Set the scale of the viewport
            acViewport.StandardScale = StandardScaleType.Scale1And32InchTo1Foot
            acViewport.CustomScale = 1.0

            ' Add the new viewport to the Paper space layout
            ' and to the transaction
            acBlkTblRec.AppendEntity(acViewport)
            ' The viewport is appended to paper space before ViewDirection and On are set, so
            ' those are set on a database-resident object.
            acTrans.AddNewlyCreatedDBObject(acViewport, True)

            ' Give the viewport a view direction and location
            ' then turn the viewport on
            acViewport.ViewDirection = New Vector3d(1, 1, 1)

            ' Model space is entered through the viewport before the native call, and the viewport
            ' is still open in this transaction when its pointer is passed.
            acViewport.On = True

            ' Switch to Model Space
            acDoc.Editor.SwitchToModelSpace()

            ' Make the viewport current
            acedSetCurrentVPort(acViewport.UnmanagedObject)

            ' Save the new objects to the database
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("gd")>
    Public Shared Sub Get_EntId()

        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database

        ' Request objects to be selected in the drawing area
        Dim eOpts As PromptEntityOptions = New PromptEntityOptions(vbLf & "Chọn đối tượng trên bản vẽ: ")
        ' With AllowNone, pressing Enter returns None status, which leads to the else message.
        eOpts.AllowNone = True
        Dim res As PromptEntityResult = doc.Editor.GetEntity(eOpts)

        ' If the prompt status is OK, objects were selected
        If res.Status = PromptStatus.OK Then
            doc.Editor.WriteMessage(vbLf & "Đối tượng được chọn có ObjectId: " + res.ObjectId.ToString + ".")
        Else
            doc.Editor.WriteMessage("Không chọn được đối tượng hoặc có lỗi.")
        End If
    End Sub
    <CommandMethod("attblock")>
    Public Shared Sub Create_AttBlock()

        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database

        Using tran As Transaction = db.TransactionManager.StartTransaction()

            ' Create Attribute Definition 1
            Dim attDef1 As New AttributeDefinition()
            attDef1.Tag = "data1"
            attDef1.Prompt = "data1_default_Value"
            attDef1.Position = New Point3d(0, 0.5, 0)

            ' Create Attribute Definition 2
            Dim attDef2 As New AttributeDefinition()
            attDef2.Tag = "data2"
            attDef2.Prompt = "data2_default_Value"
            attDef2.Position = New Point3d(0, -0.5, 0)

            ' Create a simple circle as Geometry
            Dim Cir As New Circle()
            Cir.Center = New Point3d(0, 0, 0)
            Cir.Radius = 1.0

            '' -------Done with the Definitions, now add them to a block------------

            ' Open the Block Table for read
            Dim blkTbl As BlockTable = DirectCast(tran.GetObject(db.BlockTableId,
                                                             OpenMode.ForRead), Autodesk.AutoCAD.DatabaseServices.BlockTable)
            Dim newBlockTableRecord As New BlockTableRecord

            ' My_Attblock is to be the name of my new block definition
            If blkTbl.Has("My_Attblock") Then
                ' If My_Attblock Exists then Read each Object ID in My_Attblock Block Table Record and Erase
                newBlockTableRecord = DirectCast(tran.GetObject(blkTbl("My_Attblock"), _
                                                                  OpenMode.ForWrite, False, True), BlockTableRecord)

                ' An existing definition is emptied and refilled rather than replaced, so
                ' references already inserted keep pointing to the same block record.
                For Each id As ObjectId In newBlockTableRecord
                    Dim dbObj As Entity = DirectCast(tran.GetObject(id, OpenMode.ForWrite), Entity)
                    dbObj.Erase()
                Next
            Else
                '  Create new block if not already present
                '  First set the block name
                newBlockTableRecord.Name = "My_Attblock"
                '  Add the new block to the block table
                blkTbl.UpgradeOpen()
                blkTbl.Add(newBlockTableRecord)
                tran.AddNewlyCreatedDBObject(newBlockTableRecord, True)
            End If


            ' Add the Object Definitions that we want to use
            newBlockTableRecord.AppendEntity(attDef1)
            tran.AddNewlyCreatedDBObject(attDef1, True)

            newBlockTableRecord.AppendEntity(attDef2)
            tran.AddNewlyCreatedDBObject(attDef2, True)

            newBlockTableRecord.AppendEntity(Cir)
            tran.AddNewlyCreatedDBObject(Cir, True)

            ' Set other Block Properties
            newBlockTableRecord.Units = Autodesk.AutoCAD.DatabaseServices.UnitsValue.Millimeters

            ' Commit all and Dispose
            tran.Commit()
        End Using

    End Sub
    <CommandMethod("AddBlockTest")>
    Public Shared Sub AddBlockTest()

        ' The document that contains that database
        Dim oDb As Database = Application.DocumentManager.MdiActiveDocument.Database

        ' The block Attributes will be added to
        Dim BlkName As String = "My_Attblock"

        Using oTr As Transaction = oDb.TransactionManager.StartTransaction()

            ' To add a new block refrence we need to get hold
            ' of an active Block Table
            Dim oBt As BlockTable = TryCast(oDb.BlockTableId.GetObject(OpenMode.ForRead),  _
                                                BlockTable)
            ' Need an active Block Table Record
            Dim oBtr As BlockTableRecord = TryCast(oBt(BlockTableRecord.ModelSpace).GetObject( _
                                                OpenMode.ForWrite), BlockTableRecord)

            ' If the block does not exist then exit, it must be created first
            If oBt.Has("My_Attblock") Then

                ' Need an active Block Table Record of the Block
                Dim bT As BlockTableRecord = TryCast(oBt(BlkName).GetObject(OpenMode.ForRead), _
                                                     BlockTableRecord)

                ' Create a new block reference of the block
                Dim bRef As New BlockReference(New Point3d(2, 4, 6), bT.ObjectId)

                ' Add the new block refrerence to the BTR
                oBtr.AppendEntity(bRef)
                ' The reference is made database-resident before its attribute references are
                ' appended to it.
                oTr.AddNewlyCreatedDBObject(bRef, True)

                ' Loop through all the objects in the Block Definition
                For Each m_Id As ObjectId In bT

                    Dim m_DBO As DBObject = m_Id.GetObject(OpenMode.ForRead)

                    ' If the Object is an Attribute Definition
                    Dim attDef As AttributeDefinition = TryCast(m_DBO, AttributeDefinition)

                    ' Constant attribute definitions get no reference, because their value comes
                    ' from the definition itself.
                    If Not attDef Is Nothing AndAlso Not attDef.Constant Then

                        ' Create a new Attribute Reference 
                        Dim attRef As New AttributeReference()

                        ' Set attribute reference DB Object properties to 
                        ' match attribute definition properties
                        attRef.SetAttributeFromBlock(attDef, bRef.BlockTransform)

                        ' this adds the Attribute value
                        If attDef.Tag = "data1" Then
                            ' The tag comparison is case-sensitive. Any tag other than "data1"
                            ' gets "att2".
                            attRef.TextString = "att1"
                        Else
                            attRef.TextString = "att2"
                        End If


                        ' Add the Attribute Refrence to the blocks 
                        ' AttributeCollection
                        bRef.AttributeCollection.AppendAttribute(attRef)
                        oTr.AddNewlyCreatedDBObject(attRef, True)

                    End If

                Next
            End If
            ' Save the changes and dispose of the transaction
            oTr.Commit()

        End Using

    End Sub
    <CommandMethod("GetAttBlock")>
    Public Shared Sub GetAttBlock_Info()
        'Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        'Start a transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            'Build a filter list so that only block references are selected
            Dim filterlist(0) As TypedValue
            filterlist(0) = New TypedValue(DxfCode.Start, "INSERT")
            Dim filter As New SelectionFilter(filterlist)

            Dim opts As New PromptSelectionOptions()
            opts.MessageForAdding = vbLf & "Chọn đối tượng: "

            'Request for objects to be selected in the drawing area
            Dim res As PromptSelectionResult = acDoc.Editor.GetSelection(opts, filter)

            'If the prompt status is OK, objects were selected
            If res.Status = PromptStatus.OK Then
                Dim objSet As SelectionSet = res.Value
                Dim arrId As ObjectIdCollection = New ObjectIdCollection(objSet.GetObjectIds())

                For Each objID As ObjectId In arrId
                    Dim blkRef As BlockReference = DirectCast(acTrans.GetObject(objID, OpenMode.ForRead), BlockReference)
                    Dim attRefs As AttributeCollection = blkRef.AttributeCollection
                    ' A block with no attributes gets one message line. Otherwise one line is
                    ' printed per attribute reference.
                    If attRefs.Count = 0 Then
                        acDoc.Editor.WriteMessage("Block không có Attribute!" & vbLf)
                    Else
                        For Each attRefId As ObjectId In attRefs
                            Dim attRef As AttributeReference = CType(acTrans.GetObject(attRefId, OpenMode.ForRead), _
                                                                            AttributeReference)

                            acDoc.Editor.WriteMessage("Att: " + attRef.Tag + " : " + attRef.TextString + vbLf)
                        Next
                    End If
                Next

            Else
                acDoc.Editor.WriteMessage("Bạn không chọn đối tượng nào.")
            End If
            'Commit the transaction
            acTrans.Commit()
            'Dispose of the transaction
        End Using
    End Sub
    <CommandMethod("AddSpline")>
    Public Shared Sub Add_NewSpline()
        ' Define the Spline Frame (as a vector)

        Dim ptCollection As New Point3dCollection
        ptCollection.Add(New Point3d(0, 0, 0))
        ptCollection.Add(New Point3d(5, 5, 0))
        ptCollection.Add(New Point3d(10, 0, 0))
        ptCollection.Add(New Point3d(15, 6, 0))
        Dim frame As Vector3d = (New Point3d(0, 0, 0)).GetAsVector
        Dim acSpline As New Spline(ptCollection, frame, frame, 4, 0)

        acSpline.Layer = "0"

        Dim doc As Document = _
                    Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database

        Using tr As Transaction = _
                            db.TransactionManager.StartTransaction()

            Dim bt As BlockTable = _
                    TryCast(tr.GetObject(db.BlockTableId, _
                                    OpenMode.ForRead), BlockTable)

            Dim btr As BlockTableRecord = _
                TryCast(tr.GetObject(bt(BlockTableRecord.ModelSpace), _
                OpenMode.ForWrite), BlockTableRecord)

            acSpline.SetDatabaseDefaults()
            btr.AppendEntity(acSpline)
            tr.AddNewlyCreatedDBObject(acSpline, True)

            tr.Commit()
        End Using
    End Sub
    <CommandMethod("CreatingABlock")>
    Public Sub CreatingABlock()
        Dim db As Database = Application.DocumentManager.MdiActiveDocument.Database

        Using ts As Transaction = db.TransactionManager.StartTransaction()
            ' open the BlockTable of the database because
            ' we need to check for the presence of our block,
            ' which is located in the BlockTable
            Dim bt As BlockTable = CType(ts.GetObject(db.BlockTableId, OpenMode.ForRead), BlockTable)

            ' check if the block CircleBlock is already 
            ' present in the drawing,
            ' we don't want to redefine an existing block here
            If Not (bt.Has("CircleBlock")) Then

                ' if the block CircleBlock is not present yet
                ' define a new BlockTableRecord object
                Using blocktable As New BlockTableRecord()
                    ' with an appropriate block name and give it an
                    ' origin (0,0,0). The origin is extremely important
                    ' for INSERTing the block.
                    blocktable.Name = "CircleBlock"
                    ' Insertions of the block are placed relative to this origin.
                    blocktable.Origin = New Point3d(0, 0, 0)

                    ' Creating a circle and add it to our block
                    Using circ As New Circle()
                        circ.Center = New Point3d(0, 0, 0)
                        circ.Radius = 2.0
                        blocktable.AppendEntity(circ)

                        ' upgrading the open bt and store the changes
                        bt.UpgradeOpen()
                        bt.Add(blocktable)
                        ts.AddNewlyCreatedDBObject(blocktable, True)
                    End Using
                End Using
            End If
            ts.Commit()
        End Using
    End Sub
    <CommandMethod("LV")>
    Public Shared Sub ListVertices()
        Dim doc As Document = Application.DocumentManager.MdiActiveDocument
        Dim ed As Editor = doc.Editor
        Dim db As Database = doc.Database

        Dim per As PromptEntityResult
        per = ed.GetEntity("Select a polyline")

        If per.Status = PromptStatus.OK Then
            Using tr As Transaction = db.TransactionManager.StartTransaction()
                Dim obj As DBObject = tr.GetObject(per.ObjectId, OpenMode.ForRead)
                Dim pline As Polyline = TryCast(obj, Polyline)

                ' Lightweight, 2D and 3D polylines are tried in turn. Any other picked entity
                ' prints nothing.
                If pline IsNot Nothing Then
                    Dim numVertices As Integer = pline.NumberOfVertices

                    For i As Integer = 0 To numVertices - 1
                        Dim pt As Point2d = pline.GetPoint2dAt(i)
                        ed.WriteMessage(vbLf & pt.ToString())
                    Next
                Else
                    Dim pline2d As Polyline2d = TryCast(obj, Polyline2d)
                    If pline2d IsNot Nothing Then
                        For Each vId As ObjectId In pline2d
                            Dim v2d As Vertex2d = DirectCast(tr.GetObject(vId, OpenMode.ForRead), Vertex2d)
                            ed.WriteMessage(vbLf & v2d.Position.ToString())
                        Next
                    Else

                        Dim pline3d As Polyline3d = TryCast(obj, Polyline3d)
                        If pline3d IsNot Nothing Then
                            For Each vId As ObjectId In pline3d
                                Dim v3d As PolylineVertex3d = DirectCast(tr.GetObject(vId, OpenMode.ForRead), PolylineVertex3d)
                                ed.WriteMessage(vbLf & v3d.Position.ToString())
                            Next
                        End If
                    End If
                End If
                tr.Commit()
            End Using
        End If
    End Sub
    <CommandMethod("LISTATT")>
    Public Sub ListAttributes()
        ' Get the current document editor
        Dim acDocEd As Editor = _
            Application.DocumentManager.MdiActiveDocument.Editor

        ' Get the current database
        Dim acCurDb As Database = HostApplicationServices.WorkingDatabase

        ' Start a transaction
        Dim acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

        Try
            ' Create a TypedValue array to define the filter criteria
            Dim acTypValAr As TypedValue() = New TypedValue(0) {}
            acTypValAr.SetValue(New TypedValue(DxfCode.Start, "INSERT"), 0)

            Dim acSelFtr As New SelectionFilter(acTypValAr)
            Dim objSet As SelectionSet

            Dim objIdArray() As ObjectId

            Dim acSSPrompt As PromptSelectionResult
            Dim acSSPrompOpt As PromptSelectionOptions = New  _
                        PromptSelectionOptions()

            acSSPrompOpt.MessageForAdding = "Select block references: "
            acSSPrompt = acDocEd.GetSelection(acSSPrompOpt, acSelFtr)

            ' Do nothing if selection is unsuccessful
            If acSSPrompt.Status <> PromptStatus.OK Then
                ' Exit Sub inside the Try still runs the Finally block, so the transaction is
                ' disposed without committing.
                Exit Sub
            End If

            objSet = acSSPrompt.Value()
            objIdArray = objSet.GetObjectIds()

            For Each objectId As ObjectId In objIdArray
                ' Get the block reference
                Dim acBlkRef As BlockReference = _
                    CType(acTrans.GetObject(objectId, _
                    OpenMode.ForRead), BlockReference)

                ' Get the block table record
                Dim acBlkTblRec As BlockTableRecord = _
                    acTrans.GetObject(acBlkRef.BlockTableRecord, _
                                      OpenMode.ForRead)

                ' List Block Name 
                acDocEd.WriteMessage(vbLf + "Block: " + acBlkTblRec.Name)

                ' Free the memory held by BlkTblRec object
                acBlkTblRec.Dispose()

                Dim attColl As AttributeCollection = acBlkRef.AttributeCollection
                Dim attId As ObjectId
                For Each attId In attColl

                    Dim acAttRef As AttributeReference = _
                        CType(acTrans.GetObject(attId, _
                        OpenMode.ForRead),  _
                        AttributeReference)

                    ' Display Attribute Tag and String 
                    Dim strAttInfo As String = vbLf + _
                        "  Attribute Tag: " + _
                        acAttRef.Tag + vbLf + _
                        "    Attribute String: " + _
                        acAttRef.TextString
                    acDocEd.WriteMessage(strAttInfo)
                Next
            Next

            ' Commit the changes
            acTrans.Commit()

        Catch Ex As Autodesk.AutoCAD.Runtime.Exception
            ' Only AutoCAD runtime exceptions are caught here. Others propagate after the Finally
            ' block has disposed the transaction.
            acDocEd.WriteMessage("Exception: " + Ex.Message)
        Finally
            acTrans.Dispose()
        End Try
    End Sub
    <CommandMethod("GetBlock")>
    Public Shared Sub GetBlock_Info()
        'Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        'Start a transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            'Build a filter list so that only block references are selected
            Dim filterlist(0) As TypedValue
            filterlist.SetValue(New TypedValue(DxfCode.Start, "INSERT"), 0)
            Dim filter As New SelectionFilter(filterlist)

            Dim opts As New PromptSelectionOptions()
            opts.MessageForAdding = vbLf & "Chọn đối tượng: "

            'Request for objects to be selected in the drawing area
            Dim res As PromptSelectionResult = acDoc.Editor.GetSelection(opts, filter)

            'If the prompt status is OK, objects were selected
            If res.Status = PromptStatus.OK Then
                Dim objSet As SelectionSet = res.Value
                Dim arrId As ObjectIdCollection = New ObjectIdCollection(objSet.GetObjectIds())
                Dim DuongDan As String = Autodesk.AutoCAD.ApplicationServices.Application.GetSystemVariable("DWGPREFIX").ToString()
                Dim Ten As String = Autodesk.AutoCAD.ApplicationServices.Application.GetSystemVariable("DWGNAME").ToString()

                ' Drops the last three characters of DWGNAME and appends "txt". For example,
                ' "site.dwg" becomes "site." and then "site.txt" inside the DWGPREFIX folder.
                Ten = Ten.Substring(0, Ten.Length - 3)
                Dim TenFile As String = DuongDan & Ten & "txt"

                ' False overwrites any existing file of that name rather than appending to it.
                Dim outputStream As New StreamWriter(TenFile, False)
                For Each objID As ObjectId In arrId
                    Dim blkRef As BlockReference = DirectCast(acTrans.GetObject(objID, OpenMode.ForRead), BlockReference)

                    Dim strBlkref As String = blkRef.ToString
                    Dim blkRot As Double = blkRef.Rotation
                    Dim BlkPos As Point3d = blkRef.Position
                    ' Rotation is stored in radians. Multiplying by 180/π gives degrees, so a
                    ' rotation of π/2 is written as 90.
                    Dim str As String = strBlkref & " - " & blkRot * 180 / Math.PI & " - " & "Điểm chèn: " & BlkPos.X & "-" & BlkPos.Y
                    outputStream.WriteLine(str)


                Next
                outputStream.Close()
            Else
                acDoc.Editor.WriteMessage("Bạn không chọn đối tượng nào.")
            End If
            'Commit the transaction
            acTrans.Commit()
            'Dispose of the transaction
        End Using
    End Sub
    <CommandMethod("Polyline_2D_3D")>
    Public Sub Polyline_2D_3D()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        ' Start a transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table for read
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            ' Open the Block table record Model space for write
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite)

            ' Create a 2D polyline with three vertices
            Dim acPoly As New Polyline()
            acPoly.SetDatabaseDefaults()
            acPoly.AddVertexAt(0, New Point2d(1, 1), 0, 0, 0)
            acPoly.AddVertexAt(1, New Point2d(1, 2), 0, 0, 0)
            acPoly.AddVertexAt(2, New Point2d(2, 2), 0, 0, 0)
            ' ColorIndex 1 is red and 5 is blue, which matches the text of the two alert dialogs.
            acPoly.ColorIndex = 1

            ' Add the new object to the block table record and the transaction
            acBlkTblRec.AppendEntity(acPoly)
            acTrans.AddNewlyCreatedDBObject(acPoly, True)

            ' Create a 3D polyline with three vertices
            Dim acPoly3d As Polyline3d = New Polyline3d()
            acPoly3d.SetDatabaseDefaults()
            acPoly3d.ColorIndex = 5
            ' The 3D polyline is appended to model space before its vertices are added, the same
            ' order used for the mesh.
            acBlkTblRec.AppendEntity(acPoly3d)
            acTrans.AddNewlyCreatedDBObject(acPoly3d, True)

            ' Create an array of 3D points
            Dim acPoints As Point3dCollection = New Point3dCollection()
            acPoints.Add(New Point3d(1, 1, 0))
            acPoints.Add(New Point3d(2, 1, 0))
            acPoints.Add(New Point3d(2, 2, 0))

            ' Add the vertices to the polyline object
            Dim acPolVer3d As PolylineVertex3d
            For Each acPoint3d As Point3d In acPoints
                acPolVer3d = New PolylineVertex3d(acPoint3d)
                acPoly3d.AppendVertex(acPolVer3d)
                acTrans.AddNewlyCreatedDBObject(acPolVer3d, True)
            Next


            ' capture the 2D (x,y) coordinates in a Point2dCollection
            Dim vertex2d As Point2dCollection = New Point2dCollection()
            For i As Integer = 0 To acPoly.NumberOfVertices - 1
                vertex2d.Add(acPoly.GetPoint2dAt(i))
            Next

            ' capture the 3D (x,y,z) coordinates in a Point3dCollection
            Dim vertex3d As Point3dCollection = New Point3dCollection()
            Dim vertexId As ObjectId
            Dim pVertex3d As PolylineVertex3d
            For Each vertexId In acPoly3d
                pVertex3d = acTrans.GetObject(vertexId, OpenMode.ForRead)
                vertex3d.Add(pVertex3d.Position)
            Next

            ' Indexes 0 to 2 match the three vertices added to each polyline.
            Application.ShowAlertDialog("2D polyline (red): " + vbLf + vertex2d(0).ToString() + vbLf +
                                      vertex2d(1).ToString() + vbLf +
                                      vertex2d(2).ToString())

            Application.ShowAlertDialog("3D polyline (blue): " + vbLf + vertex3d(0).ToString() + vbLf +
                                      vertex3d(1).ToString() + vbLf +
                                      vertex3d(2).ToString())

            ' Save the changes and dispose of the transaction
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("c3p")>
    Public Shared Sub Create3dPolyline()

        Dim acCurDb As Database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        acCurDb = acDoc.Database

        Dim ed As Editor
        ed = acDoc.Editor

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Dim acTable As BlockTable

            acTable = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead, False)
            Dim acBlockTableRecord As BlockTableRecord

            acBlockTableRecord = acTrans.GetObject(acTable(BlockTableRecord.ModelSpace), _
                                                   OpenMode.ForWrite, False)

            Dim CorPtColl As Point3d() = New Point3d() {New Point3d(0, 0, 0), _
                                                            New Point3d(60, 0, 0), _
                                                            New Point3d(60, 60, 60), _
                                                            New Point3d(0, 60, 60)}

            Dim rgPtColl As Point3dCollection = New Point3dCollection(CorPtColl)
            Dim a3dPoly As Polyline3d = New Polyline3d()
            acBlockTableRecord.AppendEntity(a3dPoly)
            acTrans.AddNewlyCreatedDBObject(a3dPoly, True)

            Dim a3dVertex As PolylineVertex3d

            For Each rgPt As Point3d In rgPtColl
                a3dVertex = New PolylineVertex3d(rgPt)
                a3dPoly.AppendVertex(a3dVertex)
                acTrans.AddNewlyCreatedDBObject(a3dVertex, True)
            Next

            ' The polyline is closed before SplineFit, so the fitted curve also runs back from the
            ' last point to the first.
            a3dPoly.Closed = True
            a3dPoly.SplineFit(Poly3dType.QuadSplinePoly, 4)

            a3dPoly.ColorIndex = 14

            acTrans.Commit()

        End Using
    End Sub
    <CommandMethod("NETSELECT")>
    Public Sub NetSel()
        Dim acCurDb As Database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        acCurDb = acDoc.Database

        Dim ed As Editor
        ed = acDoc.Editor

        Dim ssPromptRes As PromptSelectionResult
        ssPromptRes = ed.SelectAll

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            Try
                ' Exit Sub inside Using disposes the transaction without committing. Nothing was
                ' changed, so nothing is lost.
                If ssPromptRes.Status <> PromptStatus.OK Then
                    Exit Sub
                End If

                Dim selId As ObjectId() = ssPromptRes.Value.GetObjectIds()
                Dim sID As ObjectId
                Dim ent As DBObject

                For Each sID In selId
                    ent = acTrans.GetObject(sID, OpenMode.ForRead)
                    ed.WriteMessage(ent.GetType().ToString() + vbCrLf)
                Next

                acTrans.Commit()
            Catch ex As Autodesk.AutoCAD.Runtime.Exception
                ed.WriteMessage(ex.ToString)
                acTrans.Abort()
            End Try
        End Using
    End Sub
    <CommandMethod("RemoveMyLayer")>
    Public Sub RemoveMyLayer()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        ' Start a transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Layer table for read
            Dim acLyrTbl As LayerTable
            acLyrTbl = acTrans.GetObject(acCurDb.LayerTableId, OpenMode.ForRead)

            If acLyrTbl.Has("MyLayer") Then
                Dim acLyrTblRec As LayerTableRecord
                acLyrTblRec = acTrans.GetObject(acLyrTbl("MyLayer"), OpenMode.ForWrite)

                ' Erase the layer
                Try
                    ' Commit is reached only if Erase returns. On an exception the transaction
                    ' ends uncommitted and the layer stays.
                    acLyrTblRec.Erase()

                    acDoc.Editor.WriteMessage(vbLf & "'MyLayer' was erased")

                    ' Save the changes
                    acTrans.Commit()
                Catch
                    acDoc.Editor.WriteMessage(vbLf & "'MyLayer' could not be erased")
                End Try
            Else
                acDoc.Editor.WriteMessage(vbLf & "'MyLayer' does not exist")
            End If
        End Using
    End Sub
    <CommandMethod("AddAreaField")>
    Public Sub AddAreaField()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        ' Get the current editor
        Dim acDocEd As Editor = acDoc.Editor

        ' Create a prompt for selection options
        Dim eOpts As New PromptEntityOptions(vbLf & "Select a polyline")
        eOpts.SetRejectMessage(vbLf & "Select polyline")
        ' False allows classes derived from Polyline as well as Polyline itself.
        eOpts.AddAllowedClass(GetType(Polyline), False)

        ' Select the entity
        Dim eRes As PromptEntityResult = acDocEd.GetEntity(eOpts)

        ' Do nothing if selection was unsuccessful
        If eRes.Status <> PromptStatus.OK Then
            Exit Sub
        End If

        ' Create a prompt for the insertion point
        Dim pPtOpts As New PromptPointOptions(vbLf & "Specify insertion point: ")
        Dim pPtRes As PromptPointResult = acDocEd.GetPoint(pPtOpts)

        ' Do nothing if selection was unsuccessful
        If pPtRes.Status <> PromptStatus.OK Then
            Exit Sub
        End If

        ' Start a transaction
        Using acTrans As Transaction = _
              acCurDb.TransactionManager.StartTransaction()
            ' Create a field expression
            Dim fieldToStr As String = eRes.ObjectId.OldId.ToString
            ' Set up the field template strings
            Const beforeStr As String = "%<\AcObjProp Object(%<\_ObjId "
            ' The field takes the object's integer id. For an OldId of 2130573392, the expression
            ' becomes %<\AcObjProp Object(%<\_ObjId 2130573392>%).Area \f "%lu2">%.
            Const afterStr As String = ">%).Area \f ""%lu2"">%"

            ' Create the complete field expression
            Dim Expression As String = beforeStr + fieldToStr + afterStr

            ' Create a new MText object
            Dim acMtext As New MText
            acMtext.Location = pPtRes.Value

            ' Add the newly created mtext object to the  model space
            Dim acObjectId As ObjectId = SymbolUtilityServices.
                              GetBlockModelSpaceId(acCurDb)

            ' Open the Block table record Model space for write
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = TryCast(acTrans.GetObject(acObjectId, _
                                       OpenMode.ForWrite), BlockTableRecord)

            ' Add the new object to the block table record and the
            ' transaction
            acBlkTblRec.AppendEntity(acMtext)
            ' The MText is made database-resident before the field is attached to it. The field is
            ' then registered with the transaction after SetField.
            acTrans.AddNewlyCreatedDBObject(acMtext, True)

            ' Create the field object
            Dim acField As New Field(Expression)
            ' The field needs to be evaluated to get its value
            acField.Evaluate()

            ' Add the field to the Mtext object
            acMtext.SetField(acField)

            acTrans.AddNewlyCreatedDBObject(acField, True)

            ' Save the new objects to the database
            acTrans.Commit()
        End Using
    End Sub
    <CommandMethod("CreateMText")>
    Public Sub CreateMText()
        ' Get the current document and database
        Dim acDoc As Document = Application.DocumentManager.MdiActiveDocument
        Dim acCurDb As Database = acDoc.Database

        ' Start a transaction
        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()
            ' Open the Block table for read
            Dim acBlkTbl As BlockTable
            acBlkTbl = acTrans.GetObject(acCurDb.BlockTableId, OpenMode.ForRead)

            ' Open the Block table record Model space for write
            Dim acBlkTblRec As BlockTableRecord
            acBlkTblRec = acTrans.GetObject(acBlkTbl(BlockTableRecord.ModelSpace),
                                            OpenMode.ForWrite)

            ' Create a multiline text object
            Dim acMtext As New MText()

            Using acMtext
                acMtext.Location = New Point3d(2, 2, 0)
                ' Width 4 wraps the contents at four drawing units.
                acMtext.Width = 4
                acMtext.BackgroundFill = True
                acMtext.Contents = "This is a text string for the" _
                                 & " MText object."
                ' Add the new object to the block table record
                ' and the transaction
                acBlkTblRec.AppendEntity(acMtext)
                acTrans.AddNewlyCreatedDBObject(acMtext, True)
            End Using

            ' Save the new object to the database
            acTrans.Commit()
        End Using
    End Sub

    Public Class PickfirstTestCmds

        <CommandMethod("PFT1", CommandFlags.UsePickSet Or CommandFlags.Redraw)>
        Public Shared Sub PickFirstTest()
            Dim doc As Document = Application.DocumentManager.MdiActiveDocument
            Dim ed As Editor = doc.Editor

            Try
                ' Check for preselection
                Dim res As PromptSelectionResult = ed.SelectImplied()

                ' SelectImplied returns Error when nothing was selected before the command
                ' started. Only then is the user prompted.
                If res.Status = PromptStatus.Error Then
                    ' If there is no preselection (pickfirst) ...
                    Dim pso As New PromptSelectionOptions

                    ' Define a message (for adding objects) to the selection options
                    pso.MessageForAdding = _
                        vbLf & "Select objects to list: "

                    ' Select objects (this will blank out the preselection set)
                    res = ed.GetSelection(pso)
                Else
                    ' If there is a preselection, remove it from the PickFirst
                    ' set, as we're going to process it
                    ed.SetImpliedSelection(CType(Nothing, ObjectId()))
                End If

                ' Cancel or an empty prompt skips processing, and no transaction is started.
                If res.Status = PromptStatus.OK Then

                    ' We have a selection set
                    Dim tr As Transaction = doc.TransactionManager.StartTransaction

                    Try
                        ' Process each object in the selection set

                        Dim id As ObjectId
                        For Each id In res.Value.GetObjectIds()
                            Dim obj As Object = tr.GetObject(id, OpenMode.ForRead)
                            ' Selection sets contain only entities, so the cast to Entity holds
                            ' for every id.
                            Dim ent As Entity = CType(obj, Entity)

                            '  Active Document Editor to write info
                            doc.Editor.WriteMessage(vbLf & "Type:        " + ent.GetType.ToString())
                            doc.Editor.WriteMessage(vbLf & "  Handle:    " + ent.Handle.ToString())
                            doc.Editor.WriteMessage(vbLf & "  Layer:      " + ent.Layer.ToString())
                            doc.Editor.WriteMessage(vbLf & "  Linetype:  " + ent.Linetype.ToString())
                            doc.Editor.WriteMessage(vbLf & "  Lineweight: " + ent.LineWeight.ToString())
                            doc.Editor.WriteMessage(vbLf & "  ColorIndex: " + ent.ColorIndex.ToString())
                            doc.Editor.WriteMessage(vbLf & "  Color:      " + ent.Color.ToString())

                            If TypeOf (obj) Is Circle Then
                                Dim c1 As Circle = CType(obj, Circle)
                                doc.Editor.WriteMessage(vbLf & "  Center:  " + c1.Center.ToString())
                                doc.Editor.WriteMessage(vbLf & "  Radius:  " + c1.Radius.ToString())
                            End If

                            If TypeOf (obj) Is BlockReference Then
                                Dim br As BlockReference = CType(obj, BlockReference)
                                doc.Editor.WriteMessage(vbLf & "  X:  " + br.Position.X.ToString())
                                doc.Editor.WriteMessage(vbLf & "  Y:  " + br.Position.Y.ToString())
                                doc.Editor.WriteMessage(vbLf & "  Z:  " + br.Position.Z.ToString())
                            End If

                            obj.Dispose()
                        Next

                        tr.Commit()
                    Catch ex As Autodesk.AutoCAD.Runtime.Exception
                        doc.Editor.WriteMessage(ex.Message)
                        tr.Abort()
                    End Try

                End If
            Catch ex As Autodesk.AutoCAD.Runtime.Exception
                doc.Editor.WriteMessage(ex.Message)
            End Try

        End Sub

    End Class
End Class
