Imports System.Collections.Generic
Imports System.Linq
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Windows
Public Class ClsTIN
    ''' <summary>
    ''' Shared, so one palette set serves every instance and every call of PaletteTIN and palette;
    ''' Nothing means it has not been built yet.
    ''' </summary>
    Friend Shared myPaletteSet As PaletteSet = Nothing
    Private m_Container1 As UserControlTIN = Nothing
    Private m_Container2 As UserControlTranferZoneDraw = Nothing
    ''' <summary>
    ''' Tree-view owner for the database event callbacks; PaletteTIN sets it to the first tab's
    ''' control, and palette sets it to a fresh control of the same type.
    ''' </summary>
    Public myPalette As UserControlTIN
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds the two-tab palette set only once, then shows it on every call.
    ''' </summary>
    Public Sub PaletteTIN()
        If myPaletteSet Is Nothing Then
            myPaletteSet = New PaletteSet("XÂY DỰNG LƯỚI TAM GIÁC")
            m_Container1 = New UserControlTIN
            myPalette = m_Container1
            myPaletteSet.Add("Tạo lưới tam giác", m_Container1)
            m_Container2 = New UserControlTranferZoneDraw
            myPaletteSet.Add("Sửa lưới tam giác", m_Container2)
            myPaletteSet.Style = PaletteSetStyles.ShowAutoHideButton Or PaletteSetStyles.ShowCloseButton Or _
                                 PaletteSetStyles.ShowPropertiesMenu
        End If
        myPaletteSet.Visible = True

    End Sub
    Private Shared Function GetEmbeddedIcon(ByVal sName As String) As System.Drawing.Icon

        ' The stream is looked up by exact manifest resource name, so sName must include the
        ' resource's full namespace-qualified name.
        Return New System.Drawing.Icon( _
            System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(sName))

    End Function
    ''' <summary>
    ''' Removes points that coincide with an earlier point from the 1-based array, reducing tPoints
    ''' in place through ByRef. A removed slot is filled with the last point and the array shrinks
    ''' by one. For example, with tPoints = 4 and pt(3) equal to pt(1), pt(3) takes pt(4), tPoints
    ''' becomes 3 and pt(3) is checked again.
    ''' </summary>
    Private Sub Loaidiemgan(ByRef tPoints As Integer, ByRef pt() As mdTopo.Vertex)
        Dim i As Integer
        Dim aa As Double
        Dim j As Integer
        aa = Val(0.0001)
        For i = 1 To tPoints - 1
            For j = i + 1 To tPoints
                ' VB evaluates the For upper bound only once, so this guard stops j from passing
                ' the count after removals have shrunk it.
                If j > tPoints Then Exit For
                If (Math.Abs((pt(i).X) - pt(j).X) < aa) Then
                    If (Math.Abs((pt(i).Y) - pt(j).Y) < aa) Then
                        ' Points matching in X, Y and Z within 0.0001 are removed here; the ElseIf
                        ' branch below also removes points that match only in X and Y, so any two
                        ' points sharing a plan position leave one survivor.
                        If (Math.Abs((pt(i).Z) - pt(j).Z) < aa) Then


                            pt(j).X = pt(tPoints).X
                            pt(j).Y = pt(tPoints).Y
                            pt(j).Z = pt(tPoints).Z
                            tPoints = tPoints - 1
                            ReDim Preserve pt(UBound(pt) - 1)

                            ' Stepping j back makes the point just moved into slot j get compared
                            ' with pt(i) as well.
                            j = j - 1
                        ElseIf ((Math.Abs((pt(i).X) - pt(j).X) < 0.0001) And ((Math.Abs((pt(i).Y) - pt(j).Y) < 0.0001))) Then
                            pt(j).X = pt(tPoints).X
                            pt(j).Y = pt(tPoints).Y
                            pt(j).Z = pt(tPoints).Z
                            tPoints = tPoints - 1
                            ReDim Preserve pt(UBound(pt) - 1)

                            j = j - 1
                        End If
                    End If
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Bit flags: All = 7 combines the other three, and TriangulatePoints tests the bits with And.
    ''' </summary>
    Private Enum OutputObjectType
        PolyFaceMesh = 1
        Solid3d = 2
        SubDMesh = 4
        All = 7
    End Enum


    Private Sub TriangulatePoints(ByVal objType As OutputObjectType)
        Dim doc As Document = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument
        Dim db As Database = doc.Database
        Dim ed As Editor = doc.Editor
        ' TG passes SubDMesh (4) and S3T passes Solid3d (2); neither sets the PolyFaceMesh bit, so
        ' both skip the reference-plane prompt and lvl stays 0.
        Dim createLater As Boolean = ((objType And (OutputObjectType.SubDMesh Or OutputObjectType.Solid3d)) > 0)
        Dim createVisualObjects As Boolean = ((objType And OutputObjectType.PolyFaceMesh) > 0)
        Dim reportOnly As Boolean = ((objType And OutputObjectType.Solid3d) > 0)
        Dim ar(1) As TypedValue
        ar.SetValue(New TypedValue(CInt(DxfCode.Start), "POINT"), 0)
        ' Only POINT entities on the layers the plotting forms draw points on (frmChitiet DIEM,
        ' frmRaidiem DPS-DIEM) can be picked.
        ar.SetValue(New TypedValue(CInt(DxfCode.LayerName), "DIEM,DPS-DIEM"), 1)
        Dim sf As New SelectionFilter(ar)
        Dim pso As New PromptSelectionOptions()
        pso.MessageForAdding = vbLf & "Select points:"
        pso.AllowDuplicates = False
        Dim psr As PromptSelectionResult = ed.GetSelection(pso, sf)
        ' On a selection error nothing is done and the sub simply ends; a cancel returns.
        If psr.Status = PromptStatus.Error Then
        ElseIf psr.Status = PromptStatus.Cancel Then
            Return
        Else
            Dim ss As SelectionSet = psr.Value
            Dim Slnpts As Integer = ss.Count
            If Slnpts < 3 Then
                ed.WriteMessage("Minimum of 3 points must be selected!")
            Else
                Dim lvl As Double = 0.0
                If createVisualObjects Then
                    Dim pdo As PromptDoubleOptions = _
                      New PromptDoubleOptions("" & vbLf _
                        & "Enter Z coordinate of reference plane:")
                    Dim pdr As PromptDoubleResult = ed.GetDouble(pdo)
                    If pdr.Status <> PromptStatus.OK Then
                        Exit Sub
                    End If
                    lvl = pdr.Value
                End If

                Dim nSkipped As Integer = 0
                Dim nSkipped1 As Integer = 0

                Dim pFilter() As Integer = Nothing
                If createVisualObjects Then
                    ReDim pFilter(1000000000)
                End If

                ' Declared with upper bound Slnpts, so indices 1..Slnpts hold the points and index
                ' 0 is left unused, matching the 1-based loops in Loaidiemgan and the triangle
                ' indices.
                Dim pointArray(Slnpts) As mdTopo.Vertex
                Dim pids As ObjectId() = ss.GetObjectIds()
                Dim index As Integer = 0
                Using tr As Transaction = _
                  db.TransactionManager.StartTransaction
                    For i As Integer = 0 To Slnpts - 1
                        Dim po As DBPoint = _
                          tr.GetObject(pids(index), OpenMode.ForRead, False)
                        ' X receives the drawing's Y and Y receives its X; the drawing loop swaps
                        ' them back, so the lines land on the picked points.
                        pointArray(i + 1).X = po.Position.Y
                        pointArray(i + 1).Y = po.Position.X
                        pointArray(i + 1).Z = po.Position.Z
                        index += 1
                    Next
                    tr.Commit()
                End Using
                ' Slnpts is passed ByRef and comes back as the count of distinct points. For
                ' example, 10 selected with 2 duplicates gives Slnpts = 8 and nSkipped = 2.
                Call Loaidiemgan(Slnpts, pointArray)
                nSkipped = ss.Count - Slnpts
                ' Removing duplicates can leave fewer than three points even though the first
                ' check passed.
                If Slnpts < 3 Then
                    ed.WriteMessage("Minimum of 3 points must be selected!")
                    Return
                End If
                ' Hands the cleaned array to the shared dinh before triangulating.
                dinh = pointArray
                Dim triangle() As mdTopo.Triangle = mdTopo.Triangulate(Slnpts, pointArray, ntri)

                If nSkipped > 0 Then
                    ed.WriteMessage(vbLf & "Ignored {0} point(s) with same coordinates.", nSkipped)
                End If
                Using tr As Transaction = _
db.TransactionManager.StartTransaction
                    Dim bt As BlockTable = _
 tr.GetObject(db.BlockTableId, OpenMode.ForRead, False)
                    Dim btr As BlockTableRecord = _
                                  tr.GetObject(bt(BlockTableRecord.ModelSpace), _
                                               OpenMode.ForWrite, _
                                               False)
                    ' Triangles 1..ntri are read, and each of d1, d2, d3 indexes into pointArray.
                    ' Each triangle becomes three separate lines, so an edge shared by two
                    ' triangles is drawn twice.
                    For i As Integer = 1 To ntri
                        Dim dpt1 = New Point3d(pointArray(triangle(i).d1).Y, pointArray(triangle(i).d1).X, pointArray(triangle(i).d1).Z)
                        Dim ln1 As New Line(dpt1, New Point3d(pointArray(triangle(i).d2).Y, pointArray(triangle(i).d2).X, pointArray(triangle(i).d2).Z))
                        ln1.SetDatabaseDefaults()
                        ' ACI colour 5 is blue.
                        ln1.ColorIndex = 5
                        btr.AppendEntity(ln1)
                        tr.AddNewlyCreatedDBObject(ln1, True)

                        Dim ln2 As New Line(New Point3d(pointArray(triangle(i).d2).Y, pointArray(triangle(i).d2).X, pointArray(triangle(i).d2).Z), New Point3d(pointArray(triangle(i).d3).Y, pointArray(triangle(i).d3).X, pointArray(triangle(i).d3).Z))
                        ln2.SetDatabaseDefaults()
                        ln2.ColorIndex = 5
                        btr.AppendEntity(ln2)
                        tr.AddNewlyCreatedDBObject(ln2, True)

                        Dim ln3 As New Line(New Point3d(pointArray(triangle(i).d3).Y, pointArray(triangle(i).d3).X, pointArray(triangle(i).d3).Z), New Point3d(pointArray(triangle(i).d1).Y, pointArray(triangle(i).d1).X, pointArray(triangle(i).d1).Z))
                        ln3.SetDatabaseDefaults()
                        ln3.ColorIndex = 5
                        btr.AppendEntity(ln3)
                        tr.AddNewlyCreatedDBObject(ln3, True)
                    Next
                    tr.Commit()
                End Using
                If nSkipped1 > 0 Then
                    ed.WriteMessage(vbLf & _
                      "Warning! {0} thin triangle(s) found! Wrong result possible!", nSkipped1)
                End If

                ' Redraws so the new lines appear before control returns to the command line.
                Autodesk.AutoCAD.ApplicationServices.Application.UpdateScreen()
            End If
        End If
    End Sub
    ''' <summary>
    ''' TD only opens the palette; the triangulation commands are TG and S3T.
    ''' </summary>
    <CommandMethod("TD")>
    Public Sub PolyFaceTriangulate()
        PaletteTIN()
    End Sub


    <CommandMethod("TG")>
    Public Sub SubDTriangulate()
        TriangulatePoints(OutputObjectType.SubDMesh)
    End Sub

    <CommandMethod("S3T")>
    Public Sub Solid3dTriangulate()
        TriangulatePoints(OutputObjectType.Solid3d)
    End Sub
    ''' <summary>
    ''' Builds a one-tab palette set when none exists yet; if PaletteTIN ran first, this only shows
    ''' that set, and myPalette keeps the control PaletteTIN assigned.
    ''' </summary>
    <CommandMethod("palette")>
    Public Sub palette()
        ' create the palette set
        If myPaletteSet Is Nothing Then
            Dim sName As String = "My Palette"
            Dim myGuid As New Guid("{D61D0875-A507-4b73-8B5F-9266BEACD596}")
            myPaletteSet = New PaletteSet(sName, myGuid)
            myPalette = New UserControlTIN()
            myPaletteSet.Add("Palette", myPalette)
        End If

        ' make myPaletteSet visible
        myPaletteSet.Visible = True

    End Sub
    ' DatabaseEvents
    <CommandMethod("addDBEvents")>
    Public Sub addDBEvents()
        Dim db As Database = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
        ' The callbacks write into the palette's tree, so the palette is shown first.
        If myPalette Is Nothing Then palette()

        ' Hook into Add and Erase events
        RemoveHandler db.ObjectAppended, AddressOf callback_ObjectAppended
        RemoveHandler db.ObjectErased, AddressOf callback_ObjectErased
        RemoveHandler db.ObjectReappended, AddressOf callback_ObjectReappended
        RemoveHandler db.ObjectUnappended, AddressOf callback_ObjectUnappended
        AddHandler db.ObjectAppended, AddressOf callback_ObjectAppended
        AddHandler db.ObjectErased, AddressOf callback_ObjectErased
        AddHandler db.ObjectReappended, AddressOf callback_ObjectReappended
        AddHandler db.ObjectUnappended, AddressOf callback_ObjectUnappended
    End Sub

    Private Sub callback_ObjectAppended(ByVal sender As Object, _
                                        ByVal e As ObjectEventArgs)
        If myPalette Is Nothing Then Return
        ' Each node shows the object's type name and is tagged with its ObjectId text, which the
        ' erase and unappend callbacks match on.
        Dim newNode As TreeNode = myPalette.TreeView1.Nodes.Add(e.DBObject.GetType().ToString())
        newNode.Tag = e.DBObject.ObjectId.ToString()
    End Sub

    Private Sub callback_ObjectErased(ByVal sender As Object, _
                                      ByVal e As ObjectErasedEventArgs)
        If myPalette Is Nothing Then Return
        ' Erased is False when an object is unerased, so that case adds the node back instead of
        ' removing it.
        If e.Erased Then
            Dim item As TreeNode
            For Each item In myPalette.TreeView1.Nodes
                If item.Tag = e.DBObject.ObjectId.ToString() Then
                    ' Leaving the loop right after Remove stops the enumeration from continuing
                    ' over a collection that has just changed; only the first node with a matching
                    ' tag is removed.
                    item.Remove()
                    Exit For
                End If
            Next
        Else
            Dim newNode As TreeNode = myPalette.TreeView1.Nodes.Add(e.DBObject.GetType().ToString())
            newNode.Tag = e.DBObject.ObjectId.ToString()
        End If
    End Sub

    Private Sub callback_ObjectReappended(ByVal sender As Object, _
                                          ByVal e As ObjectEventArgs)
        If myPalette Is Nothing Then Return
        Dim newNode As TreeNode = myPalette.TreeView1.Nodes.Add(e.DBObject.GetType().ToString())
        newNode.Tag = e.DBObject.ObjectId.ToString()
    End Sub

    Private Sub callback_ObjectUnappended(ByVal sender As Object, _
                                          ByVal e As ObjectEventArgs)
        If myPalette Is Nothing Then Return
        Dim item As TreeNode
        For Each item In myPalette.TreeView1.Nodes
            ' Same ObjectId matching as the erase callback, here through the tag's ToString.
            If item.Tag.ToString() = e.DBObject.ObjectId.ToString() Then
                item.Remove()
                Exit For
            End If
        Next
    End Sub

End Class
