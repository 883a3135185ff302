Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Windows

''' <summary>
''' Main page of the DLDH palette: the tree root (terrain models) > model > six categories > survey
''' points. Its context menus add a model (Palette2), add, import (.ntd) and remove survey points, and
''' remove a model. PaletteHelper stores the points in the drawing and rebuilds the tree from it.
''' </summary>
Public Class Palette1
    Private ReadOnly _doc As Document
    Private m_ps2 As PaletteSet = Nothing

    Public Sub New(pdoc As Document)
        InitializeComponent()
        _doc = pdoc
        TreeView1.Nodes.Add(MyTreeNode.CreateRootOfDataTree("Bề mặt địa hình", 0, 0, ContextMenuBmdh, PaletteConstants.Be_mat_dia_hinh_M))
    End Sub

    ' A right click selects the node first, so the menu works on the node under the mouse.
    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        TreeView1.SelectedNode = e.Node
    End Sub

    Private Sub mnuThemMoHinh_Click(sender As Object, e As EventArgs) Handles mnuThemMoHinh.Click
        If m_ps2 Is Nothing Then
            m_ps2 = New PaletteSet("Thêm mô hình")
            m_ps2.Add("Mô hình", Palette2.GetInstance(m_ps2, Me))
        End If
        m_ps2.Visible = True
    End Sub

    Private Sub mnuXoaMoHinh_Click(sender As Object, e As EventArgs) Handles mnuXoaMoHinh.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Level = 1 Then TreeView1.SelectedNode.Remove()
    End Sub

    Private Sub mnuThemDiem_Click(sender As Object, e As EventArgs) Handles mnuThemDiem.Click
        Dim root As MyTreeNode = PaletteHelper.GetRootOfDataTree(TreeView1.SelectedNode)
        If root Is Nothing Then Exit Sub
        Dim p As PointSurvey = PaletteHelper.CreateDataPoint()
        If p IsNot Nothing Then PaletteHelper.CreateTreeNodeData(p, ContextMenuItemDiemdo, root)
    End Sub

    Private Sub mnuNhapNtd_Click(sender As Object, e As EventArgs) Handles mnuNhapNtd.Click
        Dim root As MyTreeNode = PaletteHelper.GetRootOfDataTree(TreeView1.SelectedNode)
        If root Is Nothing Then Exit Sub
        Dim dlg As New OpenFileDialog
        dlg.Filter = "Tệp điểm đo (*.ntd)|*.ntd|Tất cả các tệp (*.*)|*.*"
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        For Each p As PointSurvey In PaletteHelper.ImportDataFromNtdFile(dlg.FileName)
            PaletteHelper.CreateTreeNodeData(p, ContextMenuItemDiemdo, root)
        Next
    End Sub

    Private Sub mnuXoaHet_Click(sender As Object, e As EventArgs) Handles mnuXoaHet.Click
        Dim root As MyTreeNode = PaletteHelper.GetRootOfDataTree(TreeView1.SelectedNode)
        If root IsNot Nothing Then PaletteHelper.RemoveAllTreeNodeData(root)
    End Sub

    Private Sub mnuXoaDiem_Click(sender As Object, e As EventArgs) Handles mnuXoaDiem.Click
        Dim node As TreeNode = TreeView1.SelectedNode
        If node IsNot Nothing AndAlso node.Level = 3 Then PaletteHelper.RemoveTreeNodeData(node.Parent, node)
    End Sub
End Class
