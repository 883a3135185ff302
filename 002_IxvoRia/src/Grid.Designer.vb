<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Grid
    Inherits System.Windows.Forms.DataGridView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Grid))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCutData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPasteData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPasteCompa = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPasteSpace = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuInsertRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteRow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAutoUcase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuF2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAutotext = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTentudong = New System.Windows.Forms.ToolStripTextBox
        Me.mnuCot1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCot12 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCot123 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDoannoitiep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReplace = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSortIncrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSortDecrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.mnuCutData, Me.mnuCopyData, Me.mnuPasteData, Me.mnuPasteCompa, Me.mnuPasteSpace, Me.mnuDeleteData, Me.mnuSeparator1, Me.mnuInsertRow, Me.mnuDeleteRow, Me.mnuSeparator2, Me.mnuAutoUcase, Me.mnuF2, Me.mnuAutotext, Me.mnuSeparator3, Me.mnuFind, Me.mnuReplace, Me.mnuSeparator4, Me.mnuSortIncrease, Me.mnuSortDecrease})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(256, 402)
        '
        'mnuCutData
        '
        Me.mnuCutData.Image = CType(resources.GetObject("mnuCutData.Image"), System.Drawing.Image)
        Me.mnuCutData.Name = "mnuCutData"
        Me.mnuCutData.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCutData.Size = New System.Drawing.Size(255, 22)
        Me.mnuCutData.Text = "Cắt dữ liệu"
        '
        'mnuCopyData
        '
        Me.mnuCopyData.Image = CType(resources.GetObject("mnuCopyData.Image"), System.Drawing.Image)
        Me.mnuCopyData.Name = "mnuCopyData"
        Me.mnuCopyData.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopyData.Size = New System.Drawing.Size(255, 22)
        Me.mnuCopyData.Text = "Sao chép dữ liệu"
        '
        'mnuPasteData
        '
        Me.mnuPasteData.Image = CType(resources.GetObject("mnuPasteData.Image"), System.Drawing.Image)
        Me.mnuPasteData.Name = "mnuPasteData"
        Me.mnuPasteData.Size = New System.Drawing.Size(255, 22)
        Me.mnuPasteData.Text = "Dán dữ liệu"
        '
        'mnuPasteCompa
        '
        Me.mnuPasteCompa.Name = "mnuPasteCompa"
        Me.mnuPasteCompa.Size = New System.Drawing.Size(255, 22)
        Me.mnuPasteCompa.Text = "Dán dữ liệu ngăn bởi dấu phẩy"
        '
        'mnuPasteSpace
        '
        Me.mnuPasteSpace.Name = "mnuPasteSpace"
        Me.mnuPasteSpace.Size = New System.Drawing.Size(255, 22)
        Me.mnuPasteSpace.Text = "Dán dữ liệu ngăn bởi dấu cách"
        '
        'mnuDeleteData
        '
        Me.mnuDeleteData.Image = CType(resources.GetObject("mnuDeleteData.Image"), System.Drawing.Image)
        Me.mnuDeleteData.Name = "mnuDeleteData"
        Me.mnuDeleteData.Size = New System.Drawing.Size(255, 22)
        Me.mnuDeleteData.Text = "Xoá dữ liệu"
        '
        'mnuSeparator1
        '
        Me.mnuSeparator1.Name = "mnuSeparator1"
        Me.mnuSeparator1.Size = New System.Drawing.Size(252, 6)
        '
        'mnuInsertRow
        '
        Me.mnuInsertRow.Image = CType(resources.GetObject("mnuInsertRow.Image"), System.Drawing.Image)
        Me.mnuInsertRow.Name = "mnuInsertRow"
        Me.mnuInsertRow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Insert), System.Windows.Forms.Keys)
        Me.mnuInsertRow.Size = New System.Drawing.Size(255, 22)
        Me.mnuInsertRow.Text = "Chèn hàng"
        '
        'mnuDeleteRow
        '
        Me.mnuDeleteRow.Image = CType(resources.GetObject("mnuDeleteRow.Image"), System.Drawing.Image)
        Me.mnuDeleteRow.Name = "mnuDeleteRow"
        Me.mnuDeleteRow.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.mnuDeleteRow.Size = New System.Drawing.Size(255, 22)
        Me.mnuDeleteRow.Text = "Xoá hàng"
        '
        'mnuSeparator2
        '
        Me.mnuSeparator2.Name = "mnuSeparator2"
        Me.mnuSeparator2.Size = New System.Drawing.Size(252, 6)
        '
        'mnuAutoUcase
        '
        Me.mnuAutoUcase.Checked = True
        Me.mnuAutoUcase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAutoUcase.Image = CType(resources.GetObject("mnuAutoUcase.Image"), System.Drawing.Image)
        Me.mnuAutoUcase.Name = "mnuAutoUcase"
        Me.mnuAutoUcase.Size = New System.Drawing.Size(255, 22)
        Me.mnuAutoUcase.Text = "Tự động chuyển chữ hoa"
        '
        'mnuF2
        '
        Me.mnuF2.Image = CType(resources.GetObject("mnuF2.Image"), System.Drawing.Image)
        Me.mnuF2.Name = "mnuF2"
        Me.mnuF2.Size = New System.Drawing.Size(255, 22)
        Me.mnuF2.Text = " Chế độ F2 khi Enter chuyển ô"
        '
        'mnuAutotext
        '
        Me.mnuAutotext.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTentudong, Me.mnuCot1, Me.mnuCot12, Me.mnuCot123, Me.mnuDoannoitiep})
        Me.mnuAutotext.Image = CType(resources.GetObject("mnuAutotext.Image"), System.Drawing.Image)
        Me.mnuAutotext.Name = "mnuAutotext"
        Me.mnuAutotext.Size = New System.Drawing.Size(255, 22)
        Me.mnuAutotext.Text = "Nhập tên điểm tự động"
        '
        'mnuTentudong
        '
        Me.mnuTentudong.Name = "mnuTentudong"
        Me.mnuTentudong.Size = New System.Drawing.Size(100, 22)
        '
        'mnuCot1
        '
        Me.mnuCot1.Name = "mnuCot1"
        Me.mnuCot1.Size = New System.Drawing.Size(258, 22)
        Me.mnuCot1.Text = "Tự động nhập tên cho cột 1"
        '
        'mnuCot12
        '
        Me.mnuCot12.Name = "mnuCot12"
        Me.mnuCot12.Size = New System.Drawing.Size(258, 22)
        Me.mnuCot12.Text = "Tự động nhập tên cho cột 1,2"
        '
        'mnuCot123
        '
        Me.mnuCot123.Name = "mnuCot123"
        Me.mnuCot123.Size = New System.Drawing.Size(258, 22)
        Me.mnuCot123.Text = "Tự động nhập tên cho cột 1,2,3"
        '
        'mnuDoannoitiep
        '
        Me.mnuDoannoitiep.Name = "mnuDoannoitiep"
        Me.mnuDoannoitiep.Size = New System.Drawing.Size(258, 22)
        Me.mnuDoannoitiep.Text = "Các đoạn đo nối tiếp nhau"
        '
        'mnuSeparator3
        '
        Me.mnuSeparator3.Name = "mnuSeparator3"
        Me.mnuSeparator3.Size = New System.Drawing.Size(252, 6)
        '
        'mnuFind
        '
        Me.mnuFind.Image = CType(resources.GetObject("mnuFind.Image"), System.Drawing.Image)
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFind.Size = New System.Drawing.Size(255, 22)
        Me.mnuFind.Text = "Tìm kiếm"
        '
        'mnuReplace
        '
        Me.mnuReplace.Name = "mnuReplace"
        Me.mnuReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuReplace.Size = New System.Drawing.Size(255, 22)
        Me.mnuReplace.Text = "Tìm kiếm và thay thế"
        '
        'mnuSeparator4
        '
        Me.mnuSeparator4.Name = "mnuSeparator4"
        Me.mnuSeparator4.Size = New System.Drawing.Size(252, 6)
        '
        'mnuSortIncrease
        '
        Me.mnuSortIncrease.Name = "mnuSortIncrease"
        Me.mnuSortIncrease.Size = New System.Drawing.Size(255, 22)
        Me.mnuSortIncrease.Text = "Sắp xếp tăng dần"
        '
        'mnuSortDecrease
        '
        Me.mnuSortDecrease.Image = CType(resources.GetObject("mnuSortDecrease.Image"), System.Drawing.Image)
        Me.mnuSortDecrease.Name = "mnuSortDecrease"
        Me.mnuSortDecrease.Size = New System.Drawing.Size(255, 22)
        Me.mnuSortDecrease.Text = "Sắp xếp giảm dần"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(255, 22)
        Me.mnuUndo.Text = "Lùi lại"
        '
        'mnuRedo
        '
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRedo.Size = New System.Drawing.Size(255, 22)
        Me.mnuRedo.Text = "Làm lại"
        '
        'Grid
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ColumnHeadersHeight = 25
        Me.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.RowHeadersWidth = 60
        Me.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Size = New System.Drawing.Size(376, 227)
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCutData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAutoUcase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutotext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInsertRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSortIncrease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTentudong As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents mnuCot1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCot12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCot123 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDoannoitiep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuF2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSortDecrease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteCompa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteSpace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
End Class
