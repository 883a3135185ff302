Option Strict Off
Option Explicit On
Namespace CMRmedia
    ''' <summary>
    ''' Recent-files menu. The list lives in an XML file (FileName) as &lt;mruList&gt; with one &lt;item&gt; per path,
    ''' newest first, and is shown as the drop-down items of the menu passed to New. Clicking an item raises
    ''' mruItemClick with its path.
    ''' </summary>
    Public Class MRUMenu
        ''' <summary>
        ''' Raised with the bare path held in the item's Tag, not its numbered caption.
        ''' </summary>
        Public Event mruItemClick(ByVal mruPath As String)
        Public Property FileName As String
        ''' <summary>
        ''' The cap applies in both Load and AddItem, so lowering it shortens the list only at the
        ''' next Load or AddItem.
        ''' </summary>
        Public Property MaxItems As Integer = 5
        Private ReadOnly mnuParent As ToolStripMenuItem
        Private ReadOnly lstPath As New List(Of String)

        Public Sub New(ByVal parentMenu As ToolStripMenuItem, ByVal owner As Form)
            mnuParent = parentMenu
        End Sub

        ''' <summary>
        ''' A missing file leaves the list and menu unchanged; otherwise the list is replaced by the
        ''' file's first MaxItems item elements, in file order, and the menu is rebuilt.
        ''' </summary>
        Public Sub Load()
            Dim doc As XDocument
            If Not IO.File.Exists(FileName) Then Return
            Using sr As New IO.StreamReader(FileName)
                doc = XDocument.Load(sr)
            End Using
            lstPath.Clear()
            For Each el As XElement In doc.Root.Elements("item")
                If lstPath.Count < MaxItems Then lstPath.Add(el.Value)
            Next
            BuildMenu()
        End Sub

        ''' <summary>
        ''' Overwrites the file with the list in its current order, creating the folder first.
        ''' </summary>
        Public Sub Save()
            Dim doc As New XDocument(New XElement("mruList", From p In lstPath Select New XElement("item", p)))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FileName))
            Using sw As New IO.StreamWriter(FileName, False)
                doc.Save(sw)
            End Using
        End Sub

        ''' <summary>
        ''' Because duplicates are removed case-insensitively before the insert at the front,
        ''' re-adding a known path moves it to the top. With MaxItems 5 and five entries, a new path
        ''' makes six and the last, oldest one is dropped.
        ''' </summary>
        Public Sub AddItem(ByVal path As String)
            lstPath.RemoveAll(Function(p) String.Equals(p, path, StringComparison.OrdinalIgnoreCase))
            lstPath.Insert(0, path)
            If lstPath.Count > MaxItems Then lstPath.RemoveRange(MaxItems, lstPath.Count - MaxItems)
            BuildMenu()
        End Sub

        ''' <summary>
        ''' Rebuilds every item each time, so captions are renumbered 1 to n after each change.
        ''' </summary>
        Private Sub BuildMenu()
            mnuParent.DropDownItems.Clear()
            For i As Integer = 0 To lstPath.Count - 1
                Dim mnu As New ToolStripMenuItem((i + 1) & " " & lstPath(i))
                mnu.Tag = lstPath(i)
                AddHandler mnu.Click, AddressOf mnuItem_Click
                mnuParent.DropDownItems.Add(mnu)
            Next
        End Sub

        Private Sub mnuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent mruItemClick(CStr(CType(sender, ToolStripMenuItem).Tag))
        End Sub
    End Class
End Namespace
