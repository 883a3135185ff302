''' <summary>
''' Node of the DLDH palette tree. Name is the node key (Nodes(key), Find, RemoveByKey); the text is
''' what the user sees.
''' </summary>
Public Class MyTreeNode
    Inherits TreeNode

    Public Sub New(ByVal text As String, ByVal name As String, ByVal pContextMenu As ContextMenuStrip)
        MyBase.New(text)
        Me.Name = name
        Me.ContextMenuStrip = pContextMenu
    End Sub

    Public Shared Function CreateRootOfDataTree(ByVal text As String, ByVal imageIdx As Integer, ByVal selImageIdx As Integer, ByVal pContextMenu As ContextMenuStrip, ByVal name As String) As TreeNode
        Dim root As New MyTreeNode(text, name, pContextMenu)
        root.ImageIndex = imageIdx
        root.SelectedImageIndex = selImageIdx
        Return root
    End Function

    ' A terrain model (object) node: its name is both key and text.
    Public Shared Function CreateObject(ByVal name As String, ByVal pContextMenu As ContextMenuStrip) As MyTreeNode
        Return New MyTreeNode(name, name, pContextMenu)
    End Function

    ' A survey point node under the Diem_do category.
    Public Shared Function CreateDataNode(ByVal name As String, ByVal pContextMenu As ContextMenuStrip) As MyTreeNode
        Return New MyTreeNode(name, name, pContextMenu)
    End Function

    Public Sub Add(ByVal node As MyTreeNode)
        Nodes.Add(node)
    End Sub

    Public Sub RemoveByKey(ByVal key As String)
        Nodes.RemoveByKey(key)
    End Sub
End Class
