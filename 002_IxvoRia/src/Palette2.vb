''' <summary>
''' A single shared input panel, hosted in an AutoCAD palette set, that adds a uniquely named child
''' node under one fixed node of the parent palette's tree view. The name is forced to upper case
''' without spaces while typed. Saving adds the node only if the name validates and does not already
''' exist below that node. Either button then clears the text and hides the palette set.
''' </summary>
Public Class Palette2
    Implements PaletteIndex

    Private ReadOnly nBmdh As TreeNode
    Private ReadOnly parentPalette As Palette1
    Private ReadOnly _p As Autodesk.AutoCAD.Windows.PaletteSet
    Private Sub New()

        MyBase.New()
        InitializeComponent()

    End Sub
    Public Sub New(p As Autodesk.AutoCAD.Windows.PaletteSet, mainUc As Palette1)
        Me.New()

        ' The target node is looked up once here and reused by every later save.
        nBmdh = mainUc.TreeView1.Nodes.Item(PaletteConstants.Be_mat_dia_hinh_M)
        parentPalette = mainUc
        _p = p
        _p.Visible = True
    End Sub

    Private _paletteIndex1 As Integer
    Public Property PaletteIndex As Integer Implements PaletteIndex.PaletteIndex
        Get
            Return _paletteIndex1
        End Get
        Set(value As Integer)
            _paletteIndex1 = value
        End Set
    End Property

    'Bộ thiết lập mới sử dụng phương thức treeview.add tạo 1 node mới chưa đi kèm mẩu tin nối
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        ' Find matches node keys at every depth under this node; AndAlso skips the search when
        ' the name is not valid.
        If PaletteHelper.ValidateObjectName(txtNameTIN.Text) AndAlso nBmdh.Nodes.Find(txtNameTIN.Text.Trim(), True).Length = 0 Then
            ' The new node gets the delete menu, and its generated subtree gets the point menu.
            Dim child As MyTreeNode = MyTreeNode.CreateObject(txtNameTIN.Text.Trim(), parentPalette.ContextMenuDeleteTIN)
            nBmdh.Nodes.Add(child)
            PaletteHelper.CreateBMDHSubTree(child, parentPalette.ContextMenuDiemdo)
        End If

        ' The text is cleared and the palette hidden even when nothing was added, so an invalid or
        ' duplicate name is dropped silently.
        txtNameTIN.Text = String.Empty
        _p.Visible = False
    End Sub

    Private Sub btClose_Click(sender As Object, e As EventArgs) Handles btClose.Click
        txtNameTIN.Text = String.Empty
        _p.Visible = False
    End Sub
    Private Shared _instance As Palette2
    ''' <summary>
    ''' Only the first call's arguments are used; later calls return the same control unchanged.
    ''' </summary>
    Public Shared Function GetInstance(mPs2 As Autodesk.AutoCAD.Windows.PaletteSet, mainUc As Palette1) As Control
        If _instance Is Nothing Then
            _instance = New Palette2(mPs2, mainUc)
        End If
        Return _instance
    End Function

    Private Sub InputDLDH_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNameTIN.KeyDown
        ' Enter only shows a message; it does not save.
        If e.KeyCode = Keys.Return Then
            MsgBox("Hì! Mới phát hiện bạn gõ phím Enter đấy nhé!")
        End If
    End Sub

    Private Sub InputDLDH_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNameTIN.KeyPress

    End Sub

    Private Sub txtNameTIN_TextChanged(sender As Object, e As EventArgs) Handles txtNameTIN.TextChanged
        txtNameTIN.Text = UCase(txtNameTIN.Text)
        txtNameTIN.Text = txtNameTIN.Text.Replace(" ", "")   ' chặn space
        ' Reassigning Text resets the caret, so it is moved back after the last character.
        txtNameTIN.SelectionStart = Len(txtNameTIN.Text)
    End Sub
End Class
