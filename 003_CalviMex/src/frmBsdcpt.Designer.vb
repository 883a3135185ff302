Partial Class frmBsdcpt
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBsdcpt))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txttenluoi = New System.Windows.Forms.TextBox
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.Bang1 = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Bang2 = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lstTendiem = New System.Windows.Forms.ListBox
        Me.cmdKiemtra = New System.Windows.Forms.Button
        Me.Bang3 = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.txtmo = New System.Windows.Forms.TextBox
        Me.labn = New System.Windows.Forms.Label
        Me.labL = New System.Windows.Forms.Label
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optEn = New System.Windows.Forms.RadioButton
        Me.optVi = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboDCX = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optminimet = New System.Windows.Forms.RadioButton
        Me.optmet = New System.Windows.Forms.RadioButton
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.optBStheotram = New System.Windows.Forms.RadioButton
        Me.optBStheotuyen = New System.Windows.Forms.RadioButton
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.tbToolBar = New System.Windows.Forms.ToolStrip
        Me.tbNewFile = New System.Windows.Forms.ToolStripButton
        Me.tbOpenFile = New System.Windows.Forms.ToolStripSplitButton
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tbSaveFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tbExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SSTab1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        CType(Me.Bang1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.Bang2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.tbToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'txttenluoi
        '
        Me.txttenluoi.AcceptsReturn = True
        Me.txttenluoi.BackColor = System.Drawing.SystemColors.Window
        Me.txttenluoi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txttenluoi.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttenluoi.ForeColor = System.Drawing.Color.Blue
        Me.txttenluoi.Location = New System.Drawing.Point(184, 46)
        Me.txttenluoi.MaxLength = 0
        Me.txttenluoi.Name = "txttenluoi"
        Me.txttenluoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txttenluoi.Size = New System.Drawing.Size(610, 29)
        Me.txttenluoi.TabIndex = 0
        Me.txttenluoi.Text = "Tên công trình"
        Me.ToolTip1.SetToolTip(Me.txttenluoi, "Nhập tên công trình tại ô này")
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.TabPage0)
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(184, 79)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(629, 460)
        Me.SSTab1.TabIndex = 6
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.Color.Transparent
        Me.TabPage0.Controls.Add(Me.Bang1)
        Me.TabPage0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(621, 434)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Nhập độ cao gốc"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'Bang1
        '
        Me.Bang1.AllowDrop = True
        Me.Bang1.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bang1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Bang1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.Bang1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Bang1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Bang1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Bang1.Location = New System.Drawing.Point(0, 0)
        Me.Bang1.Name = "Bang1"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang1.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.Bang1.RowHeadersWidth = 60
        Me.Bang1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang1.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.Bang1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang1.Size = New System.Drawing.Size(621, 434)
        Me.Bang1.TabIndex = 1
        Me.Bang1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Bang2)
        Me.TabPage1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(621, 434)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Nhập chênh cao đo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Bang2
        '
        Me.Bang2.AllowDrop = True
        Me.Bang2.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.Bang2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.Bang2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.Column6})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Bang2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Bang2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Bang2.Location = New System.Drawing.Point(0, 0)
        Me.Bang2.Name = "Bang2"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang2.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.Bang2.RowHeadersWidth = 60
        Me.Bang2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang2.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.Bang2.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang2.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang2.Size = New System.Drawing.Size(621, 434)
        Me.Bang2.TabIndex = 45
        Me.Bang2.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.NullValue = Nothing
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle14
        Me.Column6.HeaderText = "Column4"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lstTendiem)
        Me.TabPage2.Controls.Add(Me.cmdKiemtra)
        Me.TabPage2.Controls.Add(Me.Bang3)
        Me.TabPage2.Controls.Add(Me.Frame3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(621, 434)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Kiểm tra tuyến"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lstTendiem
        '
        Me.lstTendiem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.lstTendiem.FormattingEnabled = True
        Me.lstTendiem.ItemHeight = 18
        Me.lstTendiem.Location = New System.Drawing.Point(3, 3)
        Me.lstTendiem.Name = "lstTendiem"
        Me.lstTendiem.Size = New System.Drawing.Size(102, 328)
        Me.lstTendiem.Sorted = True
        Me.lstTendiem.TabIndex = 47
        '
        'cmdKiemtra
        '
        Me.cmdKiemtra.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKiemtra.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKiemtra.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKiemtra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKiemtra.Location = New System.Drawing.Point(6, 397)
        Me.cmdKiemtra.Name = "cmdKiemtra"
        Me.cmdKiemtra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKiemtra.Size = New System.Drawing.Size(104, 31)
        Me.cmdKiemtra.TabIndex = 26
        Me.cmdKiemtra.Text = "Kiểm tra tuyến"
        Me.cmdKiemtra.UseVisualStyleBackColor = False
        '
        'Bang3
        '
        Me.Bang3.AllowDrop = True
        Me.Bang3.AllowUserToOrderColumns = True
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang3.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.Bang3.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.Bang3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8})
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Bang3.DefaultCellStyle = DataGridViewCellStyle17
        Me.Bang3.Location = New System.Drawing.Point(113, 0)
        Me.Bang3.Name = "Bang3"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang3.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.Bang3.RowHeadersWidth = 60
        Me.Bang3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.Bang3.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang3.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.Size = New System.Drawing.Size(508, 428)
        Me.Bang3.TabIndex = 45
        Me.Bang3.TypeMode = CalviMex.Grid.TypeModeEnum.NextCol
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.txtmo)
        Me.Frame3.Controls.Add(Me.labn)
        Me.Frame3.Controls.Add(Me.labL)
        Me.Frame3.Controls.Add(Me.ShapeContainer2)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(6, 337)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(102, 56)
        Me.Frame3.TabIndex = 16
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "S.số giới hạn"
        '
        'txtmo
        '
        Me.txtmo.AcceptsReturn = True
        Me.txtmo.BackColor = System.Drawing.SystemColors.Control
        Me.txtmo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtmo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmo.Location = New System.Drawing.Point(14, 28)
        Me.txtmo.MaxLength = 0
        Me.txtmo.Name = "txtmo"
        Me.txtmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmo.Size = New System.Drawing.Size(33, 21)
        Me.txtmo.TabIndex = 17
        Me.txtmo.Text = "20"
        Me.txtmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labn
        '
        Me.labn.BackColor = System.Drawing.Color.Transparent
        Me.labn.Cursor = System.Windows.Forms.Cursors.Default
        Me.labn.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labn.Location = New System.Drawing.Point(56, 29)
        Me.labn.Name = "labn"
        Me.labn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labn.Size = New System.Drawing.Size(19, 17)
        Me.labn.TabIndex = 19
        Me.labn.Text = "n"
        Me.labn.Visible = False
        '
        'labL
        '
        Me.labL.BackColor = System.Drawing.Color.Transparent
        Me.labL.Cursor = System.Windows.Forms.Cursors.Default
        Me.labL.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labL.Location = New System.Drawing.Point(57, 29)
        Me.labL.Name = "labL"
        Me.labL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labL.Size = New System.Drawing.Size(17, 17)
        Me.labL.TabIndex = 18
        Me.labL.Text = "L"
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(3, 17)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer2.Size = New System.Drawing.Size(96, 36)
        Me.ShapeContainer2.TabIndex = 23
        Me.ShapeContainer2.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 52
        Me.LineShape3.X2 = 78
        Me.LineShape3.Y1 = 6
        Me.LineShape3.Y2 = 6
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 51
        Me.LineShape2.X2 = 51
        Me.LineShape2.Y1 = 6
        Me.LineShape2.Y2 = 29
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 46
        Me.LineShape1.X2 = 50
        Me.LineShape1.Y1 = 9
        Me.LineShape1.Y2 = 29
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 541)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(815, 16)
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.GroupBox2)
        Me.Frame1.Controls.Add(Me.GroupBox1)
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.Controls.Add(Me.Command2)
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 46)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(170, 370)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Chọn thông số"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.optEn)
        Me.GroupBox2.Controls.Add(Me.optVi)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboDCX)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 169)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(155, 119)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Hiển thị kết quả"
        '
        'optEn
        '
        Me.optEn.AutoSize = True
        Me.optEn.Location = New System.Drawing.Point(20, 90)
        Me.optEn.Name = "optEn"
        Me.optEn.Size = New System.Drawing.Size(79, 19)
        Me.optEn.TabIndex = 39
        Me.optEn.TabStop = True
        Me.optEn.Text = "Tiếng Anh"
        Me.optEn.UseVisualStyleBackColor = True
        '
        'optVi
        '
        Me.optVi.AutoSize = True
        Me.optVi.Checked = True
        Me.optVi.Location = New System.Drawing.Point(20, 66)
        Me.optVi.Name = "optVi"
        Me.optVi.Size = New System.Drawing.Size(79, 19)
        Me.optVi.TabIndex = 38
        Me.optVi.TabStop = True
        Me.optVi.Text = "Tiếng Việt"
        Me.optVi.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 15)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Làm tròn số (độ cao)"
        '
        'cboDCX
        '
        Me.cboDCX.BackColor = System.Drawing.SystemColors.Window
        Me.cboDCX.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDCX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDCX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDCX.Items.AddRange(New Object() {"0.000", "0.0000", "0.00000"})
        Me.cboDCX.Location = New System.Drawing.Point(20, 39)
        Me.cboDCX.Name = "cboDCX"
        Me.cboDCX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDCX.Size = New System.Drawing.Size(86, 22)
        Me.cboDCX.TabIndex = 8
        Me.cboDCX.Text = "0.0000"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optminimet)
        Me.GroupBox1.Controls.Add(Me.optmet)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(155, 66)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Đơn vị đo chênh cao"
        '
        'optminimet
        '
        Me.optminimet.BackColor = System.Drawing.SystemColors.Control
        Me.optminimet.Cursor = System.Windows.Forms.Cursors.Default
        Me.optminimet.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optminimet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optminimet.Location = New System.Drawing.Point(8, 43)
        Me.optminimet.Name = "optminimet"
        Me.optminimet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optminimet.Size = New System.Drawing.Size(97, 17)
        Me.optminimet.TabIndex = 7
        Me.optminimet.TabStop = True
        Me.optminimet.Text = "Milimét (mm)"
        Me.optminimet.UseVisualStyleBackColor = False
        '
        'optmet
        '
        Me.optmet.BackColor = System.Drawing.SystemColors.Control
        Me.optmet.Checked = True
        Me.optmet.Cursor = System.Windows.Forms.Cursors.Default
        Me.optmet.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optmet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optmet.Location = New System.Drawing.Point(8, 19)
        Me.optmet.Name = "optmet"
        Me.optmet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optmet.Size = New System.Drawing.Size(97, 17)
        Me.optmet.TabIndex = 6
        Me.optmet.TabStop = True
        Me.optmet.Text = "Mét (m)"
        Me.optmet.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.optBStheotram)
        Me.Frame2.Controls.Add(Me.optBStheotuyen)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 18)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(155, 73)
        Me.Frame2.TabIndex = 2
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Tính trọng số theo"
        '
        'optBStheotram
        '
        Me.optBStheotram.AutoSize = True
        Me.optBStheotram.BackColor = System.Drawing.SystemColors.Control
        Me.optBStheotram.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBStheotram.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBStheotram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBStheotram.Location = New System.Drawing.Point(8, 48)
        Me.optBStheotram.Name = "optBStheotram"
        Me.optBStheotram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBStheotram.Size = New System.Drawing.Size(132, 19)
        Me.optBStheotram.TabIndex = 4
        Me.optBStheotram.TabStop = True
        Me.optBStheotram.Text = "Số trạm máy / tuyến"
        Me.optBStheotram.UseVisualStyleBackColor = False
        '
        'optBStheotuyen
        '
        Me.optBStheotuyen.AutoSize = True
        Me.optBStheotuyen.BackColor = System.Drawing.SystemColors.Control
        Me.optBStheotuyen.Checked = True
        Me.optBStheotuyen.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBStheotuyen.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBStheotuyen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optBStheotuyen.Location = New System.Drawing.Point(8, 24)
        Me.optBStheotuyen.Name = "optBStheotuyen"
        Me.optBStheotuyen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBStheotuyen.Size = New System.Drawing.Size(138, 19)
        Me.optBStheotuyen.TabIndex = 3
        Me.optBStheotuyen.TabStop = True
        Me.optBStheotuyen.Text = "Chiều dài tuyến (km)"
        Me.optBStheotuyen.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(40, 332)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(91, 31)
        Me.Command2.TabIndex = 10
        Me.Command2.Text = "T&hoát"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(40, 294)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(91, 31)
        Me.Command1.TabIndex = 9
        Me.Command1.Text = "Tính &bình sai"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'tbToolBar
        '
        Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator3, Me.tbHelp, Me.ToolStripSeparator4, Me.tbExit})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 0)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(815, 39)
        Me.tbToolBar.TabIndex = 56
        Me.tbToolBar.Text = "ToolStrip1"
        '
        'tbNewFile
        '
        Me.tbNewFile.Image = CType(resources.GetObject("tbNewFile.Image"), System.Drawing.Image)
        Me.tbNewFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNewFile.Name = "tbNewFile"
        Me.tbNewFile.Size = New System.Drawing.Size(60, 36)
        Me.tbNewFile.Text = "Tạo mới"
        Me.tbNewFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbNewFile.ToolTipText = "Tạo lưới mới"
        '
        'tbOpenFile
        '
        Me.tbOpenFile.DropDownButtonWidth = 15
        Me.tbOpenFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecentToolStripMenuItem})
        Me.tbOpenFile.Image = CType(resources.GetObject("tbOpenFile.Image"), System.Drawing.Image)
        Me.tbOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenFile.Name = "tbOpenFile"
        Me.tbOpenFile.Size = New System.Drawing.Size(70, 36)
        Me.tbOpenFile.Text = "Mở tệp"
        Me.tbOpenFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbOpenFile.ToolTipText = "Mở tệp tệp số liệu"
        '
        'RecentToolStripMenuItem
        '
        Me.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem"
        Me.RecentToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RecentToolStripMenuItem.Text = "Tệp đã mở"
        '
        'tbSaveFile
        '
        Me.tbSaveFile.Image = CType(resources.GetObject("tbSaveFile.Image"), System.Drawing.Image)
        Me.tbSaveFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSaveFile.Name = "tbSaveFile"
        Me.tbSaveFile.Size = New System.Drawing.Size(57, 36)
        Me.tbSaveFile.Text = "Lưu tệp"
        Me.tbSaveFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbSaveFile.ToolTipText = "Lưu tệp số liệu"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'tbHelp
        '
        Me.tbHelp.Image = CType(resources.GetObject("tbHelp.Image"), System.Drawing.Image)
        Me.tbHelp.Name = "tbHelp"
        Me.tbHelp.Size = New System.Drawing.Size(68, 39)
        Me.tbHelp.Text = "Trợ giúp"
        Me.tbHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'tbExit
        '
        Me.tbExit.Image = CType(resources.GetObject("tbExit.Image"), System.Drawing.Image)
        Me.tbExit.Name = "tbExit"
        Me.tbExit.Size = New System.Drawing.Size(52, 39)
        Me.tbExit.Text = "Thoát"
        Me.tbExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column3.Width = 80
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column4.Width = 80
        '
        'frmBsdcpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(815, 557)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.txttenluoi)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(43, 58)
        Me.Name = "frmBsdcpt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BÌNH SAI LƯỚI ĐỘ CAO"
        Me.TopMost = True
        Me.SSTab1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        CType(Me.Bang1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.Bang2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
