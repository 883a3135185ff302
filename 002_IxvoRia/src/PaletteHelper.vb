' Keeps one terrain-data palette per open drawing in AutoCAD and stores each surface's survey
' points inside the drawing itself. The DLDH command and three document events share the guiList
' map: a palette is built when a drawing opens or the command runs, only the active drawing's
' palette is shown, and when a drawing closes its point lists are written out and the palette is
' dropped. Points are serialized with protobuf, Base64-encoded and split into numbered Xrecords
' under the named objects dictionary. A separate NAMES entry lists the surfaces, so a new palette
' can rebuild its tree from the drawing. The remaining helpers build tree nodes, parse POLE lines
' from text files and wrap registry reads and writes.
Imports System.Text
Imports System.Drawing
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.Windows
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports ProtoBuf
Imports CadApplication = Autodesk.AutoCAD.ApplicationServices.Application


Public Class PaletteHelper

    ''' <summary>
    ''' Set by each run of DoIt to the application's document collection, whose events drive the
    ''' palette lifecycle.
    ''' </summary>
    Friend Shared docs As DocumentCollection
    Friend Shared dict As Dictionary(Of String, Gui)
    ''' <summary>
    ''' Palette per drawing, keyed by Document.Name; it stays Nothing until the first DLDH run,
    ''' which is also when the event handlers get attached.
    ''' </summary>
    Private Shared guiList As Dictionary(Of String, Gui)
    ''' <summary>
    ''' Maximum number of characters per Xrecord text piece when serialized point data is split in
    ''' SplitIntoChunks.
    ''' </summary>
    Private Shared CHUNK_SIZE As Integer = 1024
    ''' <summary>
    ''' Adds six category nodes under a surface node, in the same order that GetKey builds storage
    ''' keys. Image indexes 6 to 11 are used, and only the survey-point node gets the context menu.
    ''' Its key, PaletteConstants.Diem_do, is what the export and reload code look up later.
    ''' </summary>
    Public Shared Sub CreateBMDHSubTree(ByVal parent As MyTreeNode, ByVal pContextMenu As ContextMenuStrip)
        Dim subNodes() As TreeNode
        'create node cấu tạo 2 bề mặt đia hình
        Dim nodeLV1_1 As TreeNode = MyTreeNode.CreateRootOfDataTree("Đường bao địa hình", 6, 6, Nothing, PaletteConstants.Duong_bao)
        Dim nodeLV1_2 As TreeNode = MyTreeNode.CreateRootOfDataTree("Hố địa hình 2D", 7, 7, Nothing, PaletteConstants.Ho_2D)
        Dim nodeLV1_3 As TreeNode = MyTreeNode.CreateRootOfDataTree("Hố địa hình 3D", 8, 8, Nothing, PaletteConstants.Ho_3D)
        Dim nodeLV1_4 As TreeNode = MyTreeNode.CreateRootOfDataTree("Đứt gãy địa hình", 9, 9, Nothing, PaletteConstants.Dut_gay)
        'tạo node điểm đo
        Dim nodeLV1_5 As TreeNode = MyTreeNode.CreateRootOfDataTree("Điểm đo", 10, 10, pContextMenu, PaletteConstants.Diem_do)
        'tạo node đường đồng mức
        Dim nodeLV1_6 As TreeNode = MyTreeNode.CreateRootOfDataTree("Đường đồng mức", 11, 11, Nothing, PaletteConstants.Dong_muc)
        subNodes = New TreeNode() {nodeLV1_1, nodeLV1_2, nodeLV1_3, nodeLV1_4, nodeLV1_5, nodeLV1_6}
        parent.Nodes.AddRange(subNodes)
    End Sub

    ''' <summary>
    ''' Copies the index only when it is positive, so 0 or a negative value leaves pNewPalette's
    ''' current index unchanged.
    ''' </summary>
    Public Shared Sub SetPaletteIndex(curPalette As Integer, pNewPalette As PaletteIndex)
        If (curPalette > 0) Then
            pNewPalette.PaletteIndex = curPalette
        End If
    End Sub

    ''' <summary>
    ''' Shows the prompt dialog modally and returns the point it built only when the user confirms;
    ''' any other result returns Nothing, so callers must check for Nothing.
    ''' </summary>
    Public Shared Function CreateDataPoint() As PointSurvey
        Dim promptWin As PromptWindow
        promptWin = New PromptWindow
        If (promptWin.ShowDialog() = DialogResult.OK) Then
            Return promptWin.res
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' The PointSurvey is kept in the node's Tag. ExportToDwg reads it back from there when saving,
    ''' so a node added some other way without a Tag is left out of the export.
    ''' </summary>
    Public Shared Function CreateTreeNodeData(p As PointSurvey, pContextMenu As ContextMenuStrip, selectedNode As MyTreeNode) As MyTreeNode
        Dim tmp As MyTreeNode
        tmp = MyTreeNode.CreateDataNode(p.PoitName, pContextMenu)
        tmp.Tag = p
        selectedNode.Add(tmp)
        Return tmp
    End Function


    ''' <summary>
    ''' A non-MyTreeNode argument makes the cast throw, while Nothing for either node makes the call
    ''' do nothing; the node is matched by its Name.
    ''' </summary>
    Public Shared Sub RemoveTreeNodeData(pTreeDiemDo As TreeNode, pCurNode As MyTreeNode)
        Dim parentNode = CType(pTreeDiemDo, MyTreeNode)
        Dim selectedNode = pCurNode
        If (Not parentNode Is Nothing) And (Not selectedNode Is Nothing) Then
            parentNode.RemoveByKey(pCurNode.Name)
        End If
    End Sub

    Public Shared Sub RemoveAllTreeNodeData(pTreeDiemDo As TreeNode)
        Dim parentNode = CType(pTreeDiemDo, MyTreeNode)
        If (Not parentNode Is Nothing) Then
            Dim list As List(Of String)
            list = New List(Of String)
            ' Keys are copied out first so that nodes are not removed from parentNode.Nodes while
            ' that same collection is being enumerated.
            For Each tmp As TreeNode In parentNode.Nodes
                list.Add(tmp.Name)
            Next
            For Each key As String In list
                parentNode.RemoveByKey(key)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Tree depth is fixed: level 0 is the surface root, level 1 an object, level 2 a category and
    ''' level 3 a data point. A category node returns itself, a data point returns its category, and
    ''' any other level returns Nothing.
    ''' </summary>
    Public Shared Function GetRootOfDataTree(selectedNode As TreeNode) As MyTreeNode
        If (selectedNode.Level.Equals(2)) Then
            Return CType(selectedNode, MyTreeNode)
        ElseIf (selectedNode.Level.Equals(3)) Then
            Return CType(selectedNode.Parent, MyTreeNode)
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Registers the document events (once) and creates the palette for the current drawing, or shows
    ''' the one it has. Palettes are kept in guiList, keyed by document name.
    ''' </summary>
    <CommandMethod("DLDH")> _
   Public Sub DoIt() 'This method can have any name
        docs = CadApplication.DocumentManager
        ' Handlers are attached only on the first run, so later DLDH calls do not add duplicate
        ' event subscriptions.
        If guiList Is Nothing Then
            guiList = New Dictionary(Of String, Gui)()
            AddHandler docs.DocumentCreated, AddressOf OnDocumentCreated
            AddHandler docs.DocumentActivated, AddressOf OnDocumentActivated
            AddHandler docs.DocumentToBeDestroyed, AddressOf OnDocumentToBeDestroyed
        End If
        ' The existence check keeps Dictionary.Add from throwing for a drawing that already has a
        ' palette, for example one created by OnDocumentCreated.
        If guiList.ContainsKey(CadApplication.DocumentManager.MdiActiveDocument.Name) Then
            guiList(CadApplication.DocumentManager.MdiActiveDocument.Name).m_ps.Visible = True
        Else
            Dim gui As Gui = InitPalette2(CadApplication.DocumentManager.MdiActiveDocument)
            guiList.Add(CadApplication.DocumentManager.MdiActiveDocument.Name, gui)
        End If
    End Sub
    ''' <summary>
    ''' Before a drawing closes, every surface that has a survey-point category is exported and
    ''' saved, then its tree is emptied and its palette hidden and forgotten.
    ''' </summary>
    Private Sub OnDocumentToBeDestroyed(sender As Object, e As DocumentCollectionEventArgs)

        Dim docName As String = e.Document.Name
        If guiList.ContainsKey(docName) Then
            Dim gui = guiList(docName)
            Dim list = New List(Of String)
            With gui.mainUc.TreeView1
                If .Nodes(PaletteConstants.Be_mat_dia_hinh_M).Nodes.Count > 0 Then
                    ' The list keeps growing as the loop runs, so each export writes the NAMES
                    ' record with every surface seen so far, and the last export carries the full
                    ' list.
                    For Each tmp As TreeNode In .Nodes(PaletteConstants.Be_mat_dia_hinh_M).Nodes
                        Dim dp As TreeNode = tmp.Nodes(PaletteConstants.Diem_do)
                        If (Not dp Is Nothing) Then
                            list.Add(tmp.Name)
                            ' A drawing that was never saved has no file at its name, so the save
                            ' path becomes that name under the user's Desktop folder.
                            If Not (IO.File.Exists(docName)) Then
                                docName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop) & "\" & docName
                            End If
                            ' ExportToDwg works on the active document's database and saves it to
                            ' docName each time it finds points.
                            ExportToDwg(list, dp, docName)
                        End If
                    Next
                    ResetTreeNode(.Nodes(PaletteConstants.Be_mat_dia_hinh_M))
                End If
            End With
            gui.m_ps.Visible = False
            ' Removal uses e.Document.Name rather than docName, because docName may have been
            ' rewritten to a Desktop path above.
            guiList.Remove(e.Document.Name)
        End If
    End Sub

    Private Shared Sub ResetTreeNode(treeNode As TreeNode)
        treeNode.Nodes.Clear()
    End Sub
    ''' <summary>
    ''' Hides every palette, then shows only the activated drawing's palette; a drawing without an
    ''' entry is left with none visible.
    ''' </summary>
    Private Sub OnDocumentActivated(sender As Object, e As DocumentCollectionEventArgs)
        Dim tmp As Dictionary(Of String, Gui).Enumerator

        tmp = guiList.GetEnumerator
        While tmp.MoveNext
            tmp.Current.Value.m_ps.Visible = False
        End While
        If guiList.ContainsKey(e.Document.Name) Then
            Dim gui = guiList(e.Document.Name)
            gui.m_ps.Visible = True
        End If
    End Sub

    Private Shared Function InitPalette2(doc As Document) As Gui
        Return New Gui(doc)
    End Function
    ''' <summary>
    ''' Each new drawing gets a palette at once, and this also loads any surfaces stored in it; a
    ''' second drawing with an already-used name would make Add throw.
    ''' </summary>
    Private Shared Sub OnDocumentCreated(sender As Object, e As DocumentCollectionEventArgs)
        Dim gui = InitPalette2(e.Document)
        guiList.Add(e.Document.Name, gui)
    End Sub


    ''' <summary>
    ''' Returns a new list holding one point per POLE line of the file, or an empty list when there
    ''' are none.
    ''' </summary>
    Public Shared Function ImportDataFromNtdFile(p1 As String) As List(Of PointSurvey)
        Dim data = New List(Of PointSurvey)
        LoadDataArrayFromNtd(p1, data)
        Return data

    End Function


    ''' <summary>
    ''' Lines are read until Peek reports end of stream. Lines not starting with "POLE" are skipped,
    ''' and the rest are parsed in file order.
    ''' </summary>
    Private Shared Sub LoadDataArrayFromNtd(path As String, data As List(Of PointSurvey))
        Dim fs As StreamReader = File.OpenText(path)
        Dim line As String = Nothing
        While fs.Peek() <> -1
            line = fs.ReadLine()
            If line.StartsWith("POLE") Then
                Dim p As PointSurvey = ParsePointFromText(line)
                data.Add(p)
            Else
            End If

        End While
        fs.Close()
    End Sub

    ''' <summary>
    ''' Fields are tab-separated, and field 0 is the POLE marker. Fields 1 to 5 go to the
    ''' PointSurvey constructor, so a POLE line with fewer than six fields throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Shared Function ParsePointFromText(input As String) As PointSurvey
        Dim words() As String = Split(input, vbTab)
        Return New PointSurvey(words(1), words(2), words(3), words(4), words(5))
    End Function

    ''' <summary>
    ''' selectedNode is a category node. Its Tag points are stored under the key "object name +
    ''' UNDERSCORE + category name", and the drawing is saved only when at least one point exists.
    ''' </summary>
    Public Shared Sub ExportToDwg(names As List(Of String), selectedNode As TreeNode, path As String)


        Dim points As List(Of PointSurvey) = New List(Of PointSurvey)
        If (Not selectedNode.Parent Is Nothing) And (Not selectedNode.Parent.Name.Equals("")) Then
            ' With object "A1" and category Diem_do, the key is A1 & UNDERSCORE & Diem_do, which
            ' is the same string GetKey builds on reload.
            Dim objectName As String = String.Format("{0}{1}{2}", selectedNode.Parent.Name, PaletteConstants.UNDERSCORE, selectedNode.Name)
            For Each tmp As TreeNode In selectedNode.Nodes
                Dim p = CType(tmp.Tag, PointSurvey)
                If (Not p Is Nothing) Then
                    points.Add(p)
                End If
            Next
            If points.Count > 0 Then
                SetObjectNames(names, CadApplication.DocumentManager.MdiActiveDocument)
                PWriteToNODNTD(points, objectName, CadApplication.DocumentManager.MdiActiveDocument)
                ' Saves the active document's database as a DWG file at path; this runs once per
                ' exported category.
                CadApplication.DocumentManager.MdiActiveDocument.Database.SaveAs(path, DwgVersion.AC1021)
            End If

        End If


    End Sub

    ''' <summary>
    ''' The names are joined with a trailing SEPARATOR after each one and stored as one text Xrecord
    ''' at NOD → NAMES → NAMES; GetObjectNamesFromDwg reads them back from there.
    ''' </summary>
    Private Shared Sub SetObjectNames(list As List(Of String), doc As Document)
        Dim db As Database = doc.Database
        Dim ed As Editor = doc.Editor
        Dim dbNames As New DBDictionary()
        Dim data As New StringBuilder()
        For Each item As String In list
            data.Append(String.Format("{0}{1}", item, PaletteConstants.SEPARATOR))
        Next
        Try
            ' The database is written from a palette or document event, not from inside a command,
            ' so the document has to be locked first, and the lock released when done.
            Using doclck As DocumentLock = doc.LockDocument()
            Using tr As Transaction = db.TransactionManager.StartTransaction()
                ' A fresh dictionary is set under the NAMES key on every call, so the entry from
                ' an earlier save is replaced rather than merged.
                Dim names As DBDictionary = CType(tr.GetObject(db.NamedObjectsDictionaryId, OpenMode.ForWrite, True), DBDictionary)
                names.SetAt(PaletteConstants.NAMES, dbNames)
                tr.AddNewlyCreatedDBObject(dbNames, True)
                Dim namesRecord As New Xrecord()

                namesRecord.Data = New ResultBuffer(New TypedValue() {New TypedValue(CInt(DxfCode.Text), data.ToString())})

                dbNames.SetAt(PaletteConstants.NAMES, namesRecord)
                tr.AddNewlyCreatedDBObject(namesRecord, True)

                tr.Commit()
            End Using
            End Using

        Catch ex As Autodesk.AutoCAD.Runtime.Exception

            ed.WriteMessage(ex.ToString())
        End Try
    End Sub


    ''' <summary>
    ''' Returns pieces of at most CHUNK_SIZE characters, in order. For example, 2500 characters give
    ''' Ceiling(2500/1024) = 3 pieces of 1024, 1024 and 452.
    ''' </summary>
    Private Shared Function SplitIntoChunks(ByVal [text] As String) As String()
        Dim index As Integer = 0
        Dim iterations As Integer = CInt(Math.Ceiling(CDbl([text].Length) / CDbl(CHUNK_SIZE)))
        Dim currentIteration As Integer = 0
        ' An empty string gives iterations = 0 and an empty array, so the loop does not run and no
        ' data Xrecords are written.
        Dim result As String() = New String(iterations - 1) {}
        While index < [text].Length
            Dim length As Integer = Math.Min(CHUNK_SIZE, [text].Length - index)
            result(currentIteration) = [text].Substring(index, length)
            index += length
            currentIteration += 1
        End While
        Return result
    End Function

    ''' <summary>
    ''' Storage layout under NOD[key]: a COUNT Xrecord holding the number of pieces, then Xrecords
    ''' named "0", "1", … holding Base64 text pieces. PReadFromNODNTD depends on exactly this
    ''' layout.
    ''' </summary>
    Private Shared Sub PWriteToNODNTD(points As List(Of PointSurvey), key As String, doc As Document)
        Dim db As Database = doc.Database
        Dim ed As Editor = doc.Editor
        Dim names As New DBDictionary()
        Dim stream As New MemoryStream()
        Try
            ' Protobuf gives binary bytes, and Base64 turns them into text that fits a
            ' DxfCode.Text value.
            Serializer.Serialize(Of List(Of PointSurvey))(stream, points)
            Dim serializedList As String = Convert.ToBase64String(stream.ToArray())
            Using tr As Transaction = db.TransactionManager.StartTransaction()

                Dim dicNames As DBDictionary = CType(tr.GetObject(db.NamedObjectsDictionaryId, OpenMode.ForWrite, True), DBDictionary)
                ' Setting key again replaces the dictionary from an earlier export of the same
                ' object and category.
                dicNames.SetAt(key, names)
                tr.AddNewlyCreatedDBObject(names, True)
                Dim chunks As String() = SplitIntoChunks(serializedList)

                Dim dicCount As New Xrecord()

                dicCount.Data = New ResultBuffer(New TypedValue() {New TypedValue(CInt(DxfCode.Int32), chunks.Length)})
                names.SetAt(PaletteConstants.COUNT, dicCount)
                tr.AddNewlyCreatedDBObject(dicCount, True)
                Dim dataPart As Xrecord
                For i As Integer = 0 To chunks.Length - 1
                    dataPart = New Xrecord
                    dataPart.Data = New ResultBuffer(New TypedValue() {New TypedValue(CInt(DxfCode.Text), chunks(i))})
                    ' Piece names are the decimal loop index, so the reader can rebuild the
                    ' original order by counting from 0 to COUNT - 1.
                    names.SetAt(i.ToString(), dataPart)
                    tr.AddNewlyCreatedDBObject(dataPart, True)
                Next

                tr.Commit()
            End Using

        Catch ex As Autodesk.AutoCAD.Runtime.Exception

            ed.WriteMessage(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Reverses PWriteToNODNTD: it reads COUNT, concatenates pieces "0" to COUNT - 1 in order,
    ''' decodes the Base64 and deserializes. If an AutoCAD exception occurs, the message is written
    ''' to the command line and an empty list is returned.
    ''' </summary>
    Private Shared Function PReadFromNODNTD(key As String, doc As Document) As List(Of PointSurvey)
        Dim db As Database = doc.Database
        Dim ed As Editor = doc.Editor
        Dim sBulders As New StringBuilder()
        Dim retList As New List(Of PointSurvey)()
        Try
            Using tr As Transaction = db.TransactionManager.StartTransaction()
                Dim dicNames As DBDictionary = CType(tr.GetObject(db.NamedObjectsDictionaryId, OpenMode.ForRead, False), DBDictionary)
                Dim names As DBDictionary = CType(tr.GetObject(dicNames.GetAt(key), OpenMode.ForRead), DBDictionary)

                Dim dicCount As Xrecord = CType(tr.GetObject(names.GetAt(PaletteConstants.COUNT), OpenMode.ForRead), Xrecord)
                ' The count is the first TypedValue of the COUNT Xrecord, the Int32 written at
                ' save time.
                Dim count As Integer = CInt(dicCount.Data.AsArray()(0).Value)

                For i As Integer = 0 To count - 1
                    Dim parPart As Xrecord = CType(tr.GetObject(names.GetAt(i.ToString()), OpenMode.ForRead), Xrecord)
                    sBulders.Append(CStr(parPart.Data.AsArray()(0).Value))
                Next
                Dim serializedList As String = sBulders.ToString()
                ' Decoding only works after every piece is joined, because splitting at 1024
                ' characters can cut through a Base64 group.
                Dim stream As New MemoryStream(Convert.FromBase64String(serializedList))
                retList = Serializer.Deserialize(Of List(Of PointSurvey))(stream)
            End Using
            Return retList
        Catch ex As Autodesk.AutoCAD.Runtime.Exception

            ed.WriteMessage(ex.ToString())
            Return retList
        End Try
    End Function
    ''' <summary>
    ''' Reads the surface-name list saved by SetObjectNames. If an AutoCAD exception occurs along
    ''' the way, it is written to the command line and whatever was collected is returned, which is
    ''' an empty list when the NAMES entries cannot be read.
    ''' </summary>
    Public Shared Function GetObjectNamesFromDwg(path As String, doc As Document) As List(Of String)
        Dim dicNames As DBDictionary
        Dim names As DBDictionary
        Dim namesRecord As Xrecord
        Dim db As Database
        Dim ed As Editor
        Dim result As New List(Of String)
        Dim key As String

        ed = doc.Editor
        db = doc.Database
        key = PaletteConstants.NAMES

        Try

            Using tr As Transaction = db.TransactionManager.StartTransaction()
                dicNames = CType(tr.GetObject(db.NamedObjectsDictionaryId, OpenMode.ForRead, False), DBDictionary)
                names = CType(tr.GetObject(dicNames.GetAt(key), OpenMode.ForRead), DBDictionary)
                namesRecord = CType(tr.GetObject(names.GetAt(PaletteConstants.NAMES), OpenMode.ForRead), Xrecord)
                Dim text As String = CStr(namesRecord.Data.AsArray()(0).Value)
                ' Only the first character of SEPARATOR is used to split. The trailing separator
                ' yields an empty last entry, which the validation below drops.
                Dim obNames As String() = text.Split(CChar(PaletteConstants.SEPARATOR))
                For Each obName As String In obNames
                    If ValidateObjectName(obName) Then
                        result.Add(obName)
                    End If
                Next
            End Using
        Catch ex As Autodesk.AutoCAD.Runtime.Exception
            ed.WriteMessage(ex.ToString())
        End Try
        Return result
    End Function
    ''' <summary>
    ''' True only for one or more ASCII letters or digits. For example, "Ho1" passes, while "Ho 1",
    ''' "Ho_1" and an empty string fail, so such names are not returned from the drawing.
    ''' </summary>
    Public Shared Function ValidateObjectName(b As String) As Boolean
        Dim isValidate As Boolean = False
        Dim pattern As String = "^[a-zA-Z0-9]+$"
        Dim nameRegex As Regex = New Regex(pattern, RegexOptions.IgnoreCase)
        isValidate = nameRegex.Match(b).Success
        Return isValidate
    End Function


    ''' <summary>
    ''' Builds six keys, one per category created by CreateBMDHSubTree, each in the form name &amp;
    ''' UNDERSCORE &amp; category constant.
    ''' </summary>
    Private Shared Function GetKey(name As String) As List(Of String)
        Return New List(Of String)(New String() {String.Format("{0}{1}{2}", name, PaletteConstants.UNDERSCORE, PaletteConstants.Duong_bao), String.Format("{0}{1}{2}", name, PaletteConstants.UNDERSCORE, PaletteConstants.Ho_2D), String.Format("{0}{1}{2}", name, PaletteConstants.UNDERSCORE, PaletteConstants.Ho_3D), String.Format("{0}{1}{2}", name, PaletteConstants.UNDERSCORE, PaletteConstants.Dut_gay), String.Format("{0}{1}{2}", name, PaletteConstants.UNDERSCORE, PaletteConstants.Diem_do), String.Format("{0}{1}{2}", name, PaletteConstants.UNDERSCORE, PaletteConstants.Dong_muc)})

    End Function

    ''' <summary>
    ''' For each stored surface name not already anywhere under selectedNode, this adds an object
    ''' node with its six categories. Only the survey-point category is filled, using the points
    ''' read from that object's storage key.
    ''' </summary>
    Public Shared Sub PopulateObjectsByName(names As List(Of String), selectedNode As TreeNode, mainUc As Palette1, doc As Document)
        For Each item In names
            ' Find with searchAllChildren True looks through the whole subtree, so a name already
            ' present at any depth is skipped rather than added twice.
            If selectedNode.Nodes.Find(item, True).Length = 0 Then
                Dim pnode = MyTreeNode.CreateObject(item, mainUc.ContextMenuDeleteTIN)
                selectedNode.Nodes.Add(pnode)
                Dim keys = GetKey(item)
                CreateBMDHSubTree(pnode, mainUc.ContextMenuDiemdo)
                For Each key In keys

                    If key.EndsWith(PaletteConstants.Diem_do) Then
                        Dim tmpList As List(Of PointSurvey) = PReadFromNODNTD(key, doc)
                        For Each tmp As PointSurvey In tmpList
                            Dim NodeRoot = CType(pnode.Nodes(PaletteConstants.Diem_do), MyTreeNode)
                            If (Not tmp Is Nothing) Then
                                CreateTreeNodeData(tmp, mainUc.ContextMenuItemDiemdo, NodeRoot)
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns True only when the subkey opens and the named value exists, and False when either is
    ''' missing.
    ''' </summary>
    Public Shared Function CheckExistRegistryValue(rootKey As RegistryKey, key As String, valueName As String, errorMessage As String) As Boolean
        Dim pkey = rootKey.OpenSubKey(key)
        CheckExistRegistryValue = False
        If (pkey IsNot Nothing) Then
            If pkey.GetValue(valueName, Nothing) IsNot Nothing Then
                errorMessage = ""
                CheckExistRegistryValue = True
            Else
                errorMessage = [String].Format("Value {0} {1}", valueName, "khong ton tai")
                CheckExistRegistryValue = False
            End If
        Else
            errorMessage = [String].Format("Key {0} {1}", key, "khong ton tai")
            CheckExistRegistryValue = False
        End If

    End Function
    ''' <summary>
    ''' Returns the existing value if present. Otherwise it reopens the subkey for writing, sets val
    ''' and returns what the registry now holds. A missing subkey is not created, and Nothing is
    ''' returned.
    ''' </summary>
    Public Shared Function CreateRegistryValue(rootKey As RegistryKey, key As String, valueName As String, val As Object, errorMessage As String) As Object
        Dim pkey = rootKey.OpenSubKey(key)
        CreateRegistryValue = Nothing
        If (pkey IsNot Nothing) Then
            If pkey.GetValue(valueName, Nothing) IsNot Nothing Then
                errorMessage = ""
                CreateRegistryValue = pkey.GetValue(valueName, Nothing)
            Else
                errorMessage = ""
                ' The first OpenSubKey was read-only, so the key must be opened again with
                ' writable True before SetValue.
                pkey = rootKey.OpenSubKey(key, True)
                pkey.SetValue(valueName, val)
                CreateRegistryValue = pkey.GetValue(valueName, Nothing)
            End If
        Else
            errorMessage = [String].Format("Key {0} {1}", key, "khong ton tai")
            CreateRegistryValue = Nothing
        End If

    End Function

    Public Shared Sub SetDefaultRegistryValues(key As RegistryKey, defaultValues As IxvoRia.Palette.PropertiesSurveyPoint)
    End Sub

    ''' <summary>
    ''' Overwrites a value only when both the subkey and the value already exist; otherwise nothing
    ''' is written.
    ''' </summary>
    Public Shared Sub UpdateRegistryValue(rootKey As RegistryKey, key As String, valueName As String, value As Object)
        Dim errs As String = ""
        If CheckExistRegistryValue(rootKey, key, valueName, errs) Then
            rootKey.OpenSubKey(key, True).SetValue(valueName, value)
        End If
    End Sub
    ''' <summary>
    ''' Returns the stored value, or Nothing when the subkey or value is missing.
    ''' </summary>
    Public Shared Function ReadRegistryValues(rootKey As RegistryKey, key As String, valueName As String, errorMessage As String) As Object
        If CheckExistRegistryValue(rootKey, key, valueName, errorMessage) Then
            Return rootKey.OpenSubKey(key).GetValue(valueName, Nothing)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' One palette set per drawing, holding the main tree palette and a settings palette. It is
    ''' bound to the document it was built for.
    ''' </summary>
    Friend Class Gui
        Friend m_ps As PaletteSet = Nothing
        Friend mainUc As Palette1 = Nothing
        Public _doc As Document = Nothing

        Public Sub New(pdoc As Document)
            _doc = pdoc
            mainUc = New Palette1(pdoc)
            m_ps = New PaletteSet("DỮ LIỆU ĐỊA HÌNH")
            m_ps.MinimumSize = New Size(100, 100)
            m_ps.Add(PaletteConstants.Main_Palette, mainUc)
            m_ps.Add(PaletteConstants.Cai_dat, New Palette4())
            m_ps.Visible = True
            Dim names As List(Of String)
            ' The tree is filled from the drawing's stored surfaces right after the palette is
            ' shown, so reopening a saved drawing restores its survey points.
            names = GetObjectNamesFromDwg(pdoc.Name, pdoc)
            PopulateObjectsByName(names, mainUc.TreeView1.Nodes(PaletteConstants.Be_mat_dia_hinh_M), mainUc, pdoc)
        End Sub


    End Class

End Class
