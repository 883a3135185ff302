Partial Class frmGoogleMaps
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGoogleMaps))
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Table1 = New CalviMex.Grid()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.tbStandard = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tcboHetoado = New System.Windows.Forms.ToolStripComboBox()
        Me.lbKTTruc = New System.Windows.Forms.ToolStripLabel()
        Me.tcboTinh = New System.Windows.Forms.ToolStripComboBox()
        Me.txtDoPhut = New System.Windows.Forms.ToolStripTextBox()
        Me.lbMuichieu = New System.Windows.Forms.ToolStripLabel()
        Me.tcboMuichieu = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tbCbGMapsType = New System.Windows.Forms.ToolStripComboBox()
        Me.tbSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewGmaps = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewCAD = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGEarth = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbTable = New System.Windows.Forms.ToolStripButton()
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.GMapControl1 = New GMap.NET.WindowsForms.GMapControl()
        Me.stLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tbDraw = New System.Windows.Forms.ToolStrip()
        Me.tbDraw_Polygone = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw_Polygon = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw_Rect = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw_Arc = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw_Circle = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw_Spline = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw_Ellipse = New System.Windows.Forms.ToolStripButton()
        Me.tbDraw_EllipseArc = New System.Windows.Forms.ToolStripButton()
        Me._tbDraw_Button11 = New System.Windows.Forms.ToolStripButton()
        Me._tbDraw_Button12 = New System.Windows.Forms.ToolStripButton()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbStandard.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tbDraw.SuspendLayout()
        Me.SuspendLayout()
        '
        'splitContainer1
        '
        Me.splitContainer1.Location = New System.Drawing.Point(458, 43)
        Me.splitContainer1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.splitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.AutoScroll = True
        Me.splitContainer1.Panel2.Controls.Add(Me.Table1)
        Me.splitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.splitContainer1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.splitContainer1.Size = New System.Drawing.Size(732, 434)
        Me.splitContainer1.SplitterDistance = 268
        Me.splitContainer1.TabIndex = 10
        '
        'Table1
        '
        Me.Table1.AllowDrop = True
        Me.Table1.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Table1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Table1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Table1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Table1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Table1.DefaultCellStyle = DataGridViewCellStyle4
        Me.Table1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Table1.Location = New System.Drawing.Point(0, 0)
        Me.Table1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Table1.Name = "Table1"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Table1.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.Table1.RowHeadersWidth = 50
        Me.Table1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.Table1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.Size = New System.Drawing.Size(460, 434)
        Me.Table1.TabIndex = 47
        Me.Table1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column1.HeaderText = "Name"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 70
        '
        'Column2
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column2.HeaderText = "X"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column3.HeaderText = "Y"
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.HeaderText = "Mã điểm"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 70
        '
        'tbStandard
        '
        Me.tbStandard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.tcboHetoado, Me.lbKTTruc, Me.tcboTinh, Me.txtDoPhut, Me.lbMuichieu, Me.tcboMuichieu, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.tbCbGMapsType, Me.tbSeparator1, Me.ToolStripMenuItem1, Me.mnuViewGmaps, Me.mnuViewCAD, Me.mnuGEarth, Me.tbTable})
        Me.tbStandard.Location = New System.Drawing.Point(0, 0)
        Me.tbStandard.Name = "tbStandard"
        Me.tbStandard.Size = New System.Drawing.Size(1189, 35)
        Me.tbStandard.TabIndex = 4
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(64, 32)
        Me.ToolStripLabel3.Text = "Hệ tọa độ"
        '
        'tcboHetoado
        '
        Me.tcboHetoado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tcboHetoado.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcboHetoado.Items.AddRange(New Object() {"WGS84 (XY)", "WGS84 (BL)", "VN2000 (XY)", "VN2000 (BL)"})
        Me.tcboHetoado.Name = "tcboHetoado"
        Me.tcboHetoado.Size = New System.Drawing.Size(116, 35)
        '
        'lbKTTruc
        '
        Me.lbKTTruc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbKTTruc.Name = "lbKTTruc"
        Me.lbKTTruc.Size = New System.Drawing.Size(96, 32)
        Me.lbKTTruc.Text = "Kinh tuyến trục"
        '
        'tcboTinh
        '
        Me.tcboTinh.AutoSize = False
        Me.tcboTinh.DropDownWidth = 35
        Me.tcboTinh.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.tcboTinh.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "BR_Vũng Tầu", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP.HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Yên Bái"})
        Me.tcboTinh.Name = "tcboTinh"
        Me.tcboTinh.Size = New System.Drawing.Size(116, 23)
        Me.tcboTinh.Text = "Hà Nội"
        '
        'txtDoPhut
        '
        Me.txtDoPhut.AutoSize = False
        Me.txtDoPhut.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.txtDoPhut.Name = "txtDoPhut"
        Me.txtDoPhut.Size = New System.Drawing.Size(81, 21)
        '
        'lbMuichieu
        '
        Me.lbMuichieu.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.lbMuichieu.Name = "lbMuichieu"
        Me.lbMuichieu.Size = New System.Drawing.Size(64, 32)
        Me.lbMuichieu.Text = "Múi chiếu"
        '
        'tcboMuichieu
        '
        Me.tcboMuichieu.AutoSize = False
        Me.tcboMuichieu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tcboMuichieu.DropDownWidth = 35
        Me.tcboMuichieu.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.tcboMuichieu.Items.AddRange(New Object() {"3*", "6*"})
        Me.tcboMuichieu.Name = "tcboMuichieu"
        Me.tcboMuichieu.Size = New System.Drawing.Size(35, 23)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 35)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(77, 32)
        Me.ToolStripLabel1.Text = "Kiểu bản đồ"
        '
        'tbCbGMapsType
        '
        Me.tbCbGMapsType.AutoToolTip = True
        Me.tbCbGMapsType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbCbGMapsType.DropDownWidth = 150
        Me.tbCbGMapsType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCbGMapsType.Items.AddRange(New Object() {"BingHybridMap", "BingMap", "BingSatelliteMap", "GoogleHybridMap", "GoogleMap", "GoogleSatelliteMap", "GoogleTerrainMap", "OpenCycleLandscapMap", "OpenCycleMap", "OpenCycleTransportMap", "OpenSeaMapHybrid", "OpenStreetMap", "OpenStreetMapQuest", "OpenStreetMapQuestHybrid", "OpenStreetMapQuestSattelite", "OviHybridMap", "OviMap", "OviSatelliteMap", "OviTerrainMap", "WikiMapiaMap"})
        Me.tbCbGMapsType.MaxDropDownItems = 10
        Me.tbCbGMapsType.Name = "tbCbGMapsType"
        Me.tbCbGMapsType.Size = New System.Drawing.Size(132, 35)
        Me.tbCbGMapsType.Sorted = True
        '
        'tbSeparator1
        '
        Me.tbSeparator1.AutoSize = False
        Me.tbSeparator1.Name = "tbSeparator1"
        Me.tbSeparator1.Size = New System.Drawing.Size(24, 22)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave})
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(85, 35)
        Me.ToolStripMenuItem1.Text = "Thao tác tệp"
        Me.ToolStripMenuItem1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuNew
        '
        Me.mnuNew.Image = My.Resources.Resources.DocumentHS
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(157, 22)
        Me.mnuNew.Text = "Tạo mới dữ liệu"
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = My.Resources.Resources.openHS
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(157, 22)
        Me.mnuOpen.Text = "Mở tệp tọa độ"
        '
        'mnuSave
        '
        Me.mnuSave.Image = My.Resources.Resources.saveHS
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(157, 22)
        Me.mnuSave.Text = "Lưu tệp tọa độ"
        '
        'mnuViewGmaps
        '
        Me.mnuViewGmaps.Image = CType(resources.GetObject("mnuViewGmaps.Image"), System.Drawing.Image)
        Me.mnuViewGmaps.Name = "mnuViewGmaps"
        Me.mnuViewGmaps.Size = New System.Drawing.Size(75, 35)
        Me.mnuViewGmaps.Text = "Rải Gmaps"
        Me.mnuViewGmaps.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuViewCAD
        '
        Me.mnuViewCAD.Image = CType(resources.GetObject("mnuViewCAD.Image"), System.Drawing.Image)
        Me.mnuViewCAD.Name = "mnuViewCAD"
        Me.mnuViewCAD.Size = New System.Drawing.Size(62, 35)
        Me.mnuViewCAD.Text = "Rải CAD"
        Me.mnuViewCAD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuGEarth
        '
        Me.mnuGEarth.Image = CType(resources.GetObject("mnuGEarth.Image"), System.Drawing.Image)
        Me.mnuGEarth.Name = "mnuGEarth"
        Me.mnuGEarth.Size = New System.Drawing.Size(73, 35)
        Me.mnuGEarth.Text = "Rải GEarth"
        Me.mnuGEarth.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tbTable
        '
        Me.tbTable.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbTable.Checked = True
        Me.tbTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbTable.Image = CType(resources.GetObject("tbTable.Image"), System.Drawing.Image)
        Me.tbTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbTable.Name = "tbTable"
        Me.tbTable.Size = New System.Drawing.Size(23, 32)
        '
        'GMapControl1
        '
        Me.GMapControl1.AutoSize = True
        Me.GMapControl1.Bearing = 0!
        Me.GMapControl1.CanDragMap = True
        Me.GMapControl1.EmptyTileColor = System.Drawing.Color.Navy
        Me.GMapControl1.GrayScaleMode = False
        Me.GMapControl1.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        Me.GMapControl1.LevelsKeepInMemmory = 5
        Me.GMapControl1.Location = New System.Drawing.Point(35, 43)
        Me.GMapControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GMapControl1.MarkersEnabled = True
        Me.GMapControl1.MaxZoom = 25
        Me.GMapControl1.MinZoom = 2
        Me.GMapControl1.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        Me.GMapControl1.Name = "GMapControl1"
        Me.GMapControl1.NegativeMode = False
        Me.GMapControl1.PolygonsEnabled = True
        Me.GMapControl1.RetryLoadTile = 0
        Me.GMapControl1.RoutesEnabled = True
        Me.GMapControl1.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        Me.GMapControl1.SelectedAreaFillColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.GMapControl1.ShowTileGridLines = False
        Me.GMapControl1.Size = New System.Drawing.Size(629, 591)
        Me.GMapControl1.TabIndex = 59
        Me.GMapControl1.Zoom = 7.0R
        '
        'stLabel1
        '
        Me.stLabel1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stLabel1.Name = "stLabel1"
        Me.stLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 644)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 18, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1189, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tbDraw
        '
        Me.tbDraw.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbDraw.Dock = System.Windows.Forms.DockStyle.Left
        Me.tbDraw.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbDraw_Polygone, Me.tbDraw_Polygon, Me.tbDraw_Rect, Me.tbDraw_Arc, Me.tbDraw_Circle, Me.tbDraw_Spline, Me.tbDraw_Ellipse, Me.tbDraw_EllipseArc, Me._tbDraw_Button11, Me._tbDraw_Button12})
        Me.tbDraw.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.tbDraw.Location = New System.Drawing.Point(0, 35)
        Me.tbDraw.Name = "tbDraw"
        Me.tbDraw.Size = New System.Drawing.Size(26, 609)
        Me.tbDraw.TabIndex = 60
        '
        'tbDraw_Polygone
        '
        Me.tbDraw_Polygone.AutoSize = False
        Me.tbDraw_Polygone.Image = CType(resources.GetObject("tbDraw_Polygone.Image"), System.Drawing.Image)
        Me.tbDraw_Polygone.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDraw_Polygone.Name = "tbDraw_Polygone"
        Me.tbDraw_Polygone.Size = New System.Drawing.Size(25, 24)
        Me.tbDraw_Polygone.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDraw_Polygone.ToolTipText = "Vẽ đường thẳng"
        '
        'tbDraw_Polygon
        '
        Me.tbDraw_Polygon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbDraw_Polygon.Image = CType(resources.GetObject("tbDraw_Polygon.Image"), System.Drawing.Image)
        Me.tbDraw_Polygon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDraw_Polygon.Name = "tbDraw_Polygon"
        Me.tbDraw_Polygon.Size = New System.Drawing.Size(23, 20)
        Me.tbDraw_Polygon.ToolTipText = "Vẽ đa giác"
        Me.tbDraw_Polygon.Visible = False
        '
        'tbDraw_Rect
        '
        Me.tbDraw_Rect.AutoSize = False
        Me.tbDraw_Rect.Image = CType(resources.GetObject("tbDraw_Rect.Image"), System.Drawing.Image)
        Me.tbDraw_Rect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDraw_Rect.Name = "tbDraw_Rect"
        Me.tbDraw_Rect.Size = New System.Drawing.Size(25, 24)
        Me.tbDraw_Rect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDraw_Rect.ToolTipText = "Vẽ hình chữ nhật"
        Me.tbDraw_Rect.Visible = False
        '
        'tbDraw_Arc
        '
        Me.tbDraw_Arc.AutoSize = False
        Me.tbDraw_Arc.Image = CType(resources.GetObject("tbDraw_Arc.Image"), System.Drawing.Image)
        Me.tbDraw_Arc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDraw_Arc.Name = "tbDraw_Arc"
        Me.tbDraw_Arc.Size = New System.Drawing.Size(25, 24)
        Me.tbDraw_Arc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDraw_Arc.ToolTipText = "Vẽ cung tròn"
        Me.tbDraw_Arc.Visible = False
        '
        'tbDraw_Circle
        '
        Me.tbDraw_Circle.AutoSize = False
        Me.tbDraw_Circle.Image = CType(resources.GetObject("tbDraw_Circle.Image"), System.Drawing.Image)
        Me.tbDraw_Circle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDraw_Circle.Name = "tbDraw_Circle"
        Me.tbDraw_Circle.Size = New System.Drawing.Size(25, 24)
        Me.tbDraw_Circle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDraw_Circle.ToolTipText = "Vẽ đường tròn"
        '
        'tbDraw_Spline
        '
        Me.tbDraw_Spline.AutoSize = False
        Me.tbDraw_Spline.Image = CType(resources.GetObject("tbDraw_Spline.Image"), System.Drawing.Image)
        Me.tbDraw_Spline.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDraw_Spline.Name = "tbDraw_Spline"
        Me.tbDraw_Spline.Size = New System.Drawing.Size(25, 24)
        Me.tbDraw_Spline.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDraw_Spline.ToolTipText = "Vẽ đường Spline"
        Me.tbDraw_Spline.Visible = False
        '
        'tbDraw_Ellipse
        '
        Me.tbDraw_Ellipse.AutoSize = False
        Me.tbDraw_Ellipse.Image = CType(resources.GetObject("tbDraw_Ellipse.Image"), System.Drawing.Image)
        Me.tbDraw_Ellipse.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDraw_Ellipse.Name = "tbDraw_Ellipse"
        Me.tbDraw_Ellipse.Size = New System.Drawing.Size(25, 24)
        Me.tbDraw_Ellipse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDraw_Ellipse.ToolTipText = "Vẽ Ellip"
        Me.tbDraw_Ellipse.Visible = False
        '
        'tbDraw_EllipseArc
        '
        Me.tbDraw_EllipseArc.AutoSize = False
        Me.tbDraw_EllipseArc.Image = CType(resources.GetObject("tbDraw_EllipseArc.Image"), System.Drawing.Image)
        Me.tbDraw_EllipseArc.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbDraw_EllipseArc.Name = "tbDraw_EllipseArc"
        Me.tbDraw_EllipseArc.Size = New System.Drawing.Size(25, 24)
        Me.tbDraw_EllipseArc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbDraw_EllipseArc.Visible = False
        '
        '_tbDraw_Button11
        '
        Me._tbDraw_Button11.AutoSize = False
        Me._tbDraw_Button11.Image = CType(resources.GetObject("_tbDraw_Button11.Image"), System.Drawing.Image)
        Me._tbDraw_Button11.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._tbDraw_Button11.Name = "_tbDraw_Button11"
        Me._tbDraw_Button11.Size = New System.Drawing.Size(25, 24)
        Me._tbDraw_Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._tbDraw_Button11.ToolTipText = "Vẽ điểm"
        Me._tbDraw_Button11.Visible = False
        '
        '_tbDraw_Button12
        '
        Me._tbDraw_Button12.AutoSize = False
        Me._tbDraw_Button12.Image = CType(resources.GetObject("_tbDraw_Button12.Image"), System.Drawing.Image)
        Me._tbDraw_Button12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me._tbDraw_Button12.Name = "_tbDraw_Button12"
        Me._tbDraw_Button12.Size = New System.Drawing.Size(25, 24)
        Me._tbDraw_Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._tbDraw_Button12.ToolTipText = "Vẽ chữ"
        '
        'frmGoogleMaps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1189, 666)
        Me.Controls.Add(Me.tbDraw)
        Me.Controls.Add(Me.GMapControl1)
        Me.Controls.Add(Me.tbStandard)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.splitContainer1)
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmGoogleMaps"
        Me.Text = "CALVIMEX-Hiển thị điểm trên Google Map"
        Me.splitContainer1.Panel2.ResumeLayout(False)
        Me.splitContainer1.ResumeLayout(False)
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tbDraw.ResumeLayout(False)
        Me.tbDraw.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
