Partial Class Bang
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCutData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPasteData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInsertRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAutoUcase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuF2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutotext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTentudong As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents mnuCot1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCot12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCot123 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDoannoitiep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSortIncrease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSortDecrease As System.Windows.Forms.ToolStripMenuItem
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Bang))
        Me.Grid = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCutData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCopyData = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPasteData = New System.Windows.Forms.ToolStripMenuItem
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
        Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSortIncrease = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSortDecrease = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AllowUserToResizeColumns = False
        Me.Grid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid.BackgroundColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle4
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.Name = "Grid"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.Grid.RowHeadersVisible = False
        Me.Grid.RowHeadersWidth = 48
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Grid.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.Grid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.RowTemplate.DefaultCellStyle.NullValue = Nothing
        Me.Grid.Size = New System.Drawing.Size(376, 227)
        Me.Grid.TabIndex = 1
        '
        'Column1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column1.HeaderText = " STT"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 45
        '
        'Column2
        '
        Me.Column2.FillWeight = 101.7661!
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.FillWeight = 178.9679!
        Me.Column3.HeaderText = ""
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = ""
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.HeaderText = ""
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        Me.Column6.HeaderText = ""
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        Me.Column7.HeaderText = ""
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column8
        '
        Me.Column8.HeaderText = ""
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column9
        '
        Me.Column9.HeaderText = ""
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ' Set once every column is NotSortable: Mono checks the columns' sort mode here even
        ' inside BeginInit, and refuses ColumnHeaderSelect while any is still Automatic.
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.ColumnHeaderSelect
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCutData, Me.mnuCopyData, Me.mnuPasteData, Me.mnuDeleteData, Me.mnuSeparator1, Me.mnuInsertRow, Me.mnuDeleteRow, Me.mnuSeparator2, Me.mnuAutoUcase, Me.mnuF2, Me.mnuAutotext, Me.mnuSeparator3, Me.mnuFind, Me.mnuFindNext, Me.mnuSeparator4, Me.mnuSortIncrease, Me.mnuSortDecrease})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(254, 314)
        '
        'mnuCutData
        '
        Me.mnuCutData.Image = CType(resources.GetObject("mnuCutData.Image"), System.Drawing.Image)
        Me.mnuCutData.Name = "mnuCutData"
        Me.mnuCutData.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCutData.Size = New System.Drawing.Size(253, 22)
        Me.mnuCutData.Text = "Cắt dữ liệu"
        '
        'mnuCopyData
        '
        Me.mnuCopyData.Image = CType(resources.GetObject("mnuCopyData.Image"), System.Drawing.Image)
        Me.mnuCopyData.Name = "mnuCopyData"
        Me.mnuCopyData.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopyData.Size = New System.Drawing.Size(253, 22)
        Me.mnuCopyData.Text = "Sao chép dữ liệu"
        '
        'mnuPasteData
        '
        Me.mnuPasteData.Image = CType(resources.GetObject("mnuPasteData.Image"), System.Drawing.Image)
        Me.mnuPasteData.Name = "mnuPasteData"
        Me.mnuPasteData.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPasteData.Size = New System.Drawing.Size(253, 22)
        Me.mnuPasteData.Text = "Dán dữ liệu"
        '
        'mnuDeleteData
        '
        Me.mnuDeleteData.Image = CType(resources.GetObject("mnuDeleteData.Image"), System.Drawing.Image)
        Me.mnuDeleteData.Name = "mnuDeleteData"
        Me.mnuDeleteData.Size = New System.Drawing.Size(253, 22)
        Me.mnuDeleteData.Text = "Xoá dữ liệu"
        '
        'mnuSeparator1
        '
        Me.mnuSeparator1.Name = "mnuSeparator1"
        Me.mnuSeparator1.Size = New System.Drawing.Size(250, 6)
        '
        'mnuInsertRow
        '
        Me.mnuInsertRow.Image = CType(resources.GetObject("mnuInsertRow.Image"), System.Drawing.Image)
        Me.mnuInsertRow.Name = "mnuInsertRow"
        Me.mnuInsertRow.Size = New System.Drawing.Size(253, 22)
        Me.mnuInsertRow.Text = "Chèn hàng"
        '
        'mnuDeleteRow
        '
        Me.mnuDeleteRow.Image = CType(resources.GetObject("mnuDeleteRow.Image"), System.Drawing.Image)
        Me.mnuDeleteRow.Name = "mnuDeleteRow"
        Me.mnuDeleteRow.Size = New System.Drawing.Size(253, 22)
        Me.mnuDeleteRow.Text = "Xoá hàng"
        '
        'mnuSeparator2
        '
        Me.mnuSeparator2.Name = "mnuSeparator2"
        Me.mnuSeparator2.Size = New System.Drawing.Size(250, 6)
        '
        'mnuAutoUcase
        '
        Me.mnuAutoUcase.Checked = True
        Me.mnuAutoUcase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAutoUcase.Image = CType(resources.GetObject("mnuAutoUcase.Image"), System.Drawing.Image)
        Me.mnuAutoUcase.Name = "mnuAutoUcase"
        Me.mnuAutoUcase.Size = New System.Drawing.Size(253, 22)
        Me.mnuAutoUcase.Text = "Tự động chuyển chữ hoa"
        '
        'mnuF2
        '
        Me.mnuF2.Image = CType(resources.GetObject("mnuF2.Image"), System.Drawing.Image)
        Me.mnuF2.Name = "mnuF2"
        Me.mnuF2.Size = New System.Drawing.Size(253, 22)
        Me.mnuF2.Text = " Chế độ F2 khi Enter chuyển ô"
        '
        'mnuAutotext
        '
        Me.mnuAutotext.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTentudong, Me.mnuCot1, Me.mnuCot12, Me.mnuCot123, Me.mnuDoannoitiep})
        Me.mnuAutotext.Image = CType(resources.GetObject("mnuAutotext.Image"), System.Drawing.Image)
        Me.mnuAutotext.Name = "mnuAutotext"
        Me.mnuAutotext.Size = New System.Drawing.Size(253, 22)
        Me.mnuAutotext.Text = "Nhập tên điểm tự động"
        '
        'mnuTentudong
        '
        Me.mnuTentudong.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTentudong.Name = "mnuTentudong"
        Me.mnuTentudong.Size = New System.Drawing.Size(180, 22)
        Me.mnuTentudong.ToolTipText = "Nhập phần tên điểm cần gõ tự động"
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
        Me.mnuSeparator3.Size = New System.Drawing.Size(250, 6)
        '
        'mnuFind
        '
        Me.mnuFind.Image = CType(resources.GetObject("mnuFind.Image"), System.Drawing.Image)
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFind.Size = New System.Drawing.Size(253, 22)
        Me.mnuFind.Text = "Tìm kiếm"
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuFindNext.Size = New System.Drawing.Size(253, 22)
        Me.mnuFindNext.Text = "Tìm tiếp"
        '
        'mnuSeparator4
        '
        Me.mnuSeparator4.Name = "mnuSeparator4"
        Me.mnuSeparator4.Size = New System.Drawing.Size(250, 6)
        Me.mnuSeparator4.Visible = False
        '
        'mnuSortIncrease
        '
        Me.mnuSortIncrease.Name = "mnuSortIncrease"
        Me.mnuSortIncrease.Size = New System.Drawing.Size(253, 22)
        Me.mnuSortIncrease.Text = "Sắp xếp tăng dần"
        Me.mnuSortIncrease.Visible = False
        '
        'mnuSortDecrease
        '
        Me.mnuSortDecrease.Image = CType(resources.GetObject("mnuSortDecrease.Image"), System.Drawing.Image)
        Me.mnuSortDecrease.Name = "mnuSortDecrease"
        Me.mnuSortDecrease.Size = New System.Drawing.Size(253, 22)
        Me.mnuSortDecrease.Text = "Sắp xếp giảm dần"
        Me.mnuSortDecrease.Visible = False
        '
        'Bang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Grid)
        Me.Name = "Bang"
        Me.Size = New System.Drawing.Size(376, 227)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
