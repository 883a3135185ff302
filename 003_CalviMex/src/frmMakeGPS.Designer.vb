Partial Class frmMakeGPS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMakeGPS))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCal = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.tbStandard = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.txtms = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.txtRMS = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.txtRATIO = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.txtmx = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.txtmy = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel
        Me.txtmh = New System.Windows.Forms.ToolStripTextBox
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
        Me.BangNhapcanhdo = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.BangNhapxyh = New CalviMex.Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel
        Me.cboKTtruc = New System.Windows.Forms.ToolStripComboBox
        Me.txtDo = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel
        Me.txtPhut = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripTextBox4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel11 = New System.Windows.Forms.ToolStripLabel
        Me.CboMuichieu = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel
        Me.Testxyh = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.MenuStrip1.SuspendLayout()
        Me.tbStandard.SuspendLayout()
        Me._SSTab1_TabPage3.SuspendLayout()
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.BangNhapxyh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 541)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(703, 14)
        Me.ProgressBar1.TabIndex = 33
        Me.ProgressBar1.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuCal, Me.mnuHelp, Me.mnuExit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(703, 39)
        Me.MenuStrip1.TabIndex = 36
        '
        'mnuNew
        '
        Me.mnuNew.Image = CType(resources.GetObject("mnuNew.Image"), System.Drawing.Image)
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(65, 35)
        Me.mnuNew.Text = "Tạo mới"
        Me.mnuNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = My.Resources.Resources.openHS
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(96, 35)
        Me.mnuOpen.Text = "Mở tệp số liệu"
        Me.mnuOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuSave
        '
        Me.mnuSave.Image = CType(resources.GetObject("mnuSave.Image"), System.Drawing.Image)
        Me.mnuSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(81, 35)
        Me.mnuSave.Text = "Lưu số liệu"
        Me.mnuSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuCal
        '
        Me.mnuCal.Image = CType(resources.GetObject("mnuCal.Image"), System.Drawing.Image)
        Me.mnuCal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuCal.Name = "mnuCal"
        Me.mnuCal.Size = New System.Drawing.Size(64, 35)
        Me.mnuCal.Text = "Biên tập"
        Me.mnuCal.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuHelp
        '
        Me.mnuHelp.Image = CType(resources.GetObject("mnuHelp.Image"), System.Drawing.Image)
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(65, 35)
        Me.mnuHelp.Text = "Trợ giúp"
        Me.mnuHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuExit
        '
        Me.mnuExit.Image = CType(resources.GetObject("mnuExit.Image"), System.Drawing.Image)
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(50, 35)
        Me.mnuExit.Text = "Thoát"
        Me.mnuExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tbStandard
        '
        Me.tbStandard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.txtms, Me.ToolStripLabel2, Me.txtRMS, Me.ToolStripLabel5, Me.txtRATIO, Me.ToolStripLabel4, Me.txtmx, Me.ToolStripLabel3, Me.txtmy, Me.ToolStripLabel6, Me.txtmh})
        Me.tbStandard.Location = New System.Drawing.Point(0, 39)
        Me.tbStandard.Name = "tbStandard"
        Me.tbStandard.Size = New System.Drawing.Size(703, 25)
        Me.tbStandard.TabIndex = 52
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(82, 22)
        Me.ToolStripLabel1.Text = "mdS3D (mm)"
        '
        'txtms
        '
        Me.txtms.AutoSize = False
        Me.txtms.Name = "txtms"
        Me.txtms.Size = New System.Drawing.Size(40, 23)
        Me.txtms.Text = "15"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(72, 22)
        Me.ToolStripLabel2.Text = "RMS (mm)="
        '
        'txtRMS
        '
        Me.txtRMS.AutoSize = False
        Me.txtRMS.Name = "txtRMS"
        Me.txtRMS.Size = New System.Drawing.Size(40, 23)
        Me.txtRMS.Text = "20"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(82, 22)
        Me.ToolStripLabel5.Text = "RATIO (mm)="
        '
        'txtRATIO
        '
        Me.txtRATIO.AutoSize = False
        Me.txtRATIO.Name = "txtRATIO"
        Me.txtRATIO.Size = New System.Drawing.Size(40, 23)
        Me.txtRATIO.Text = "99"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel4.Text = "mx (mm)"
        '
        'txtmx
        '
        Me.txtmx.AutoSize = False
        Me.txtmx.Name = "txtmx"
        Me.txtmx.Size = New System.Drawing.Size(30, 23)
        Me.txtmx.Text = "5"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel3.Text = "my (mm)"
        '
        'txtmy
        '
        Me.txtmy.AutoSize = False
        Me.txtmy.Name = "txtmy"
        Me.txtmy.Size = New System.Drawing.Size(30, 23)
        Me.txtmy.Text = "5"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(58, 22)
        Me.ToolStripLabel6.Text = "mh (mm)"
        '
        'txtmh
        '
        Me.txtmh.AutoSize = False
        Me.txtmh.Name = "txtmh"
        Me.txtmh.Size = New System.Drawing.Size(30, 23)
        Me.txtmh.Text = "50"
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage3.Controls.Add(Me.BangNhapcanhdo)
        Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Size = New System.Drawing.Size(671, 419)
        Me._SSTab1_TabPage3.TabIndex = 3
        Me._SSTab1_TabPage3.Text = "Nhập cạnh đo   "
        Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
        '
        'BangNhapcanhdo
        '
        Me.BangNhapcanhdo.AllowDrop = True
        Me.BangNhapcanhdo.AllowUserToOrderColumns = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BangNhapcanhdo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.BangNhapcanhdo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapcanhdo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.BangNhapcanhdo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapcanhdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangNhapcanhdo.DefaultCellStyle = DataGridViewCellStyle9
        Me.BangNhapcanhdo.Location = New System.Drawing.Point(3, 3)
        Me.BangNhapcanhdo.Name = "BangNhapcanhdo"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapcanhdo.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.BangNhapcanhdo.RowHeadersWidth = 60
        Me.BangNhapcanhdo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapcanhdo.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.BangNhapcanhdo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapcanhdo.Size = New System.Drawing.Size(670, 415)
        Me.BangNhapcanhdo.TabIndex = 3
        Me.BangNhapcanhdo.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage0.Controls.Add(Me.BangNhapxyh)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(671, 419)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Nhập tọa độ"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        'BangNhapxyh
        '
        Me.BangNhapxyh.AllowDrop = True
        Me.BangNhapxyh.AllowUserToOrderColumns = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BangNhapxyh.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.BangNhapxyh.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapxyh.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.BangNhapxyh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapxyh.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column5, Me.Column6, Me.Column4})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangNhapxyh.DefaultCellStyle = DataGridViewCellStyle1
        Me.BangNhapxyh.Location = New System.Drawing.Point(3, 3)
        Me.BangNhapxyh.Name = "BangNhapxyh"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapxyh.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.BangNhapxyh.RowHeadersWidth = 60
        Me.BangNhapxyh.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapxyh.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.BangNhapxyh.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapxyh.Size = New System.Drawing.Size(670, 415)
        Me.BangNhapxyh.TabIndex = 1
        Me.BangNhapxyh.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle17
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle18
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column4.Width = 40
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(12, 98)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(679, 445)
        Me.SSTab1.TabIndex = 19
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel7, Me.cboKTtruc, Me.txtDo, Me.ToolStripLabel9, Me.txtPhut, Me.ToolStripLabel10, Me.ToolStripTextBox4, Me.ToolStripLabel11, Me.CboMuichieu, Me.ToolStripLabel8, Me.Testxyh, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 64)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(703, 25)
        Me.ToolStrip1.TabIndex = 54
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripLabel7.Text = "Kinh tuyến trục Tỉnh,TP"
        '
        'cboKTtruc
        '
        Me.cboKTtruc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKTtruc.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKTtruc.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "BR_Vũng Tầu", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Điện Biên", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP. HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Yên Bái"})
        Me.cboKTtruc.Name = "cboKTtruc"
        Me.cboKTtruc.Size = New System.Drawing.Size(90, 25)
        '
        'txtDo
        '
        Me.txtDo.AutoSize = False
        Me.txtDo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDo.Name = "txtDo"
        Me.txtDo.Size = New System.Drawing.Size(30, 21)
        Me.txtDo.Text = "105"
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(21, 22)
        Me.ToolStripLabel9.Text = "độ"
        '
        'txtPhut
        '
        Me.txtPhut.AutoSize = False
        Me.txtPhut.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhut.Name = "txtPhut"
        Me.txtPhut.Size = New System.Drawing.Size(25, 21)
        Me.txtPhut.Text = "00"
        '
        'ToolStripLabel10
        '
        Me.ToolStripLabel10.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        Me.ToolStripLabel10.Size = New System.Drawing.Size(31, 22)
        Me.ToolStripLabel10.Text = "phút"
        '
        'ToolStripTextBox4
        '
        Me.ToolStripTextBox4.AutoSize = False
        Me.ToolStripTextBox4.Name = "ToolStripTextBox4"
        Me.ToolStripTextBox4.Size = New System.Drawing.Size(30, 22)
        '
        'ToolStripLabel11
        '
        Me.ToolStripLabel11.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel11.Name = "ToolStripLabel11"
        Me.ToolStripLabel11.Size = New System.Drawing.Size(59, 22)
        Me.ToolStripLabel11.Text = "Múi chiếu"
        '
        'CboMuichieu
        '
        Me.CboMuichieu.AutoSize = False
        Me.CboMuichieu.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieu.Items.AddRange(New Object() {"3*", "6*"})
        Me.CboMuichieu.Name = "CboMuichieu"
        Me.CboMuichieu.Size = New System.Drawing.Size(35, 23)
        Me.CboMuichieu.Text = "3*"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(65, 22)
        Me.ToolStripLabel8.Text = "Biết tọa độ"
        '
        'Testxyh
        '
        Me.Testxyh.AutoSize = False
        Me.Testxyh.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Testxyh.Items.AddRange(New Object() {"x,y,h", "x,y,h,H"})
        Me.Testxyh.Name = "Testxyh"
        Me.Testxyh.Size = New System.Drawing.Size(60, 23)
        Me.Testxyh.Text = "x,y,h"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'frmMakeGPS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(703, 555)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.tbStandard)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 29)
        Me.MaximizeBox = False
        Me.Name = "frmMakeGPS"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TẠO 7 BẢNG GPS TỪ TỌA ĐỘ"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        Me._SSTab1_TabPage3.ResumeLayout(False)
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage0.ResumeLayout(False)
        CType(Me.BangNhapxyh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
