<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDBLHXYZ
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Public DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents txtMota As System.Windows.Forms.TextBox
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents OptBLHXYZ As System.Windows.Forms.RadioButton
    Public WithEvents OptXYZBLH As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudocsolieututep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnughisolieuratep As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents t2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuthaotac As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDBLHXYZ))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.txtMota = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtb = New System.Windows.Forms.TextBox
        Me.CboEllips = New System.Windows.Forms.ComboBox
        Me.txta = New System.Windows.Forms.TextBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.OptBLHXYZ = New System.Windows.Forms.RadioButton
        Me.OptXYZBLH = New System.Windows.Forms.RadioButton
        Me.Command2 = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuthaotac = New System.Windows.Forms.ToolStripMenuItem
        Me.mnutaoluoimoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudocsolieututep = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnughisolieuratep = New System.Windows.Forms.ToolStripMenuItem
        Me.t2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuthoat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrogiup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHuongdan = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.Table1 = New CalviMex.Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tbToolBar = New System.Windows.Forms.ToolStrip
        Me.tbNewFile = New System.Windows.Forms.ToolStripButton
        Me.tbOpenFile = New System.Windows.Forms.ToolStripSplitButton
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tbSaveFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tbExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Frame1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 428)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(666, 17)
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Visible = False
        '
        'txtMota
        '
        Me.txtMota.AcceptsReturn = True
        Me.txtMota.BackColor = System.Drawing.SystemColors.Window
        Me.txtMota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMota.Font = New System.Drawing.Font(".VnTime", 12.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMota.ForeColor = System.Drawing.Color.Blue
        Me.txtMota.Location = New System.Drawing.Point(148, 62)
        Me.txtMota.MaxLength = 0
        Me.txtMota.Name = "txtMota"
        Me.txtMota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMota.Size = New System.Drawing.Size(510, 27)
        Me.txtMota.TabIndex = 0
        Me.txtMota.Text = "M« t¶"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.Frame4)
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.Controls.Add(Me.Command2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 56)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(135, 369)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(20, 288)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(97, 25)
        Me.Command1.TabIndex = 8
        Me.Command1.Text = "BLH=>XYZ"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.Label4)
        Me.Frame4.Controls.Add(Me.Label3)
        Me.Frame4.Controls.Add(Me.txtb)
        Me.Frame4.Controls.Add(Me.CboEllips)
        Me.Frame4.Controls.Add(Me.txta)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(9, 109)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(118, 108)
        Me.Frame4.TabIndex = 4
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Chọn Elipsoid"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(14, 17)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "b"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(4, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(14, 17)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "a"
        '
        'txtb
        '
        Me.txtb.AcceptsReturn = True
        Me.txtb.BackColor = System.Drawing.SystemColors.Window
        Me.txtb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtb.Location = New System.Drawing.Point(19, 76)
        Me.txtb.MaxLength = 0
        Me.txtb.Name = "txtb"
        Me.txtb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtb.Size = New System.Drawing.Size(90, 20)
        Me.txtb.TabIndex = 21
        '
        'CboEllips
        '
        Me.CboEllips.BackColor = System.Drawing.SystemColors.Window
        Me.CboEllips.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboEllips.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEllips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboEllips.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboEllips.Items.AddRange(New Object() {"WGS-84", "Krasovski", "Ellips khác"})
        Me.CboEllips.Location = New System.Drawing.Point(12, 21)
        Me.CboEllips.Name = "CboEllips"
        Me.CboEllips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboEllips.Size = New System.Drawing.Size(97, 22)
        Me.CboEllips.TabIndex = 20
        '
        'txta
        '
        Me.txta.AcceptsReturn = True
        Me.txta.BackColor = System.Drawing.SystemColors.Window
        Me.txta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txta.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txta.Location = New System.Drawing.Point(19, 50)
        Me.txta.MaxLength = 0
        Me.txta.Name = "txta"
        Me.txta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txta.Size = New System.Drawing.Size(90, 20)
        Me.txta.TabIndex = 19
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.OptBLHXYZ)
        Me.Frame2.Controls.Add(Me.OptXYZBLH)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(9, 17)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(118, 81)
        Me.Frame2.TabIndex = 1
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Kiểu chuyển đổi"
        '
        'OptBLHXYZ
        '
        Me.OptBLHXYZ.BackColor = System.Drawing.SystemColors.Control
        Me.OptBLHXYZ.Checked = True
        Me.OptBLHXYZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptBLHXYZ.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBLHXYZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBLHXYZ.Location = New System.Drawing.Point(8, 24)
        Me.OptBLHXYZ.Name = "OptBLHXYZ"
        Me.OptBLHXYZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptBLHXYZ.Size = New System.Drawing.Size(97, 17)
        Me.OptBLHXYZ.TabIndex = 2
        Me.OptBLHXYZ.TabStop = True
        Me.OptBLHXYZ.Text = "BLH sang XYZ"
        Me.OptBLHXYZ.UseVisualStyleBackColor = False
        '
        'OptXYZBLH
        '
        Me.OptXYZBLH.BackColor = System.Drawing.SystemColors.Control
        Me.OptXYZBLH.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptXYZBLH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptXYZBLH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptXYZBLH.Location = New System.Drawing.Point(8, 56)
        Me.OptXYZBLH.Name = "OptXYZBLH"
        Me.OptXYZBLH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptXYZBLH.Size = New System.Drawing.Size(97, 17)
        Me.OptXYZBLH.TabIndex = 3
        Me.OptXYZBLH.TabStop = True
        Me.OptXYZBLH.Text = "XYZ sang BLH"
        Me.OptXYZBLH.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(20, 324)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(97, 25)
        Me.Command2.TabIndex = 9
        Me.Command2.Text = "T&hoát"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotac, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(666, 24)
        Me.MainMenu1.TabIndex = 5
        '
        'mnuthaotac
        '
        Me.mnuthaotac.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnutaoluoimoi, Me.mnudocsolieututep, Me.ToolStripSeparator1, Me.mnughisolieuratep, Me.t2, Me.mnuthoat})
        Me.mnuthaotac.Name = "mnuthaotac"
        Me.mnuthaotac.Size = New System.Drawing.Size(86, 20)
        Me.mnuthaotac.Text = "&Thao tác tệp"
        '
        'mnutaoluoimoi
        '
        Me.mnutaoluoimoi.Name = "mnutaoluoimoi"
        Me.mnutaoluoimoi.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnutaoluoimoi.Size = New System.Drawing.Size(170, 22)
        Me.mnutaoluoimoi.Text = "Tạo mới"
        '
        'mnudocsolieututep
        '
        Me.mnudocsolieututep.Name = "mnudocsolieututep"
        Me.mnudocsolieututep.Size = New System.Drawing.Size(170, 22)
        Me.mnudocsolieututep.Text = "Đọc số liệu từ tệp"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'mnughisolieuratep
        '
        Me.mnughisolieuratep.Name = "mnughisolieuratep"
        Me.mnughisolieuratep.Size = New System.Drawing.Size(170, 22)
        Me.mnughisolieuratep.Text = "Ghi số liệu ra tệp"
        '
        't2
        '
        Me.t2.Name = "t2"
        Me.t2.Size = New System.Drawing.Size(167, 6)
        '
        'mnuthoat
        '
        Me.mnuthoat.Name = "mnuthoat"
        Me.mnuthoat.Size = New System.Drawing.Size(170, 22)
        Me.mnuthoat.Text = "Thoát"
        '
        'mnuTrogiup
        '
        Me.mnuTrogiup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHuongdan})
        Me.mnuTrogiup.Name = "mnuTrogiup"
        Me.mnuTrogiup.Size = New System.Drawing.Size(67, 20)
        Me.mnuTrogiup.Text = "Trợ &Giúp"
        '
        'mnuHuongdan
        '
        Me.mnuHuongdan.Name = "mnuHuongdan"
        Me.mnuHuongdan.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHuongdan.Size = New System.Drawing.Size(207, 22)
        Me.mnuHuongdan.Text = "Hướng dẫn sử dụng"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(169, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 14)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "STT"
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
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Table1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Table1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Table1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.Table1.Location = New System.Drawing.Point(149, 96)
        Me.Table1.Name = "Table1"
        Me.Table1.RowHeadersWidth = 60
        Me.Table1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.Table1.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Table1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.Size = New System.Drawing.Size(509, 329)
        Me.Table1.TabIndex = 47
        Me.Table1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 85
        '
        'Column2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 118
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 120
        '
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tbToolBar
        '
        Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator3, Me.tbHelp, Me.ToolStripSeparator4, Me.tbExit})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 24)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(666, 39)
        Me.tbToolBar.TabIndex = 57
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
        'frmCDBLHXYZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(666, 445)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Table1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.txtMota)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(43, 74)
        Me.MaximizeBox = False
        Me.Name = "frmCDBLHXYZ"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chuyển đổi toạ độ BLH sang XYZ và ngược lại"
        Me.Frame1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtb As System.Windows.Forms.TextBox
    Public WithEvents CboEllips As System.Windows.Forms.ComboBox
    Public WithEvents txta As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Table1 As CalviMex.Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbNewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbOpenFile As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents RecentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tbHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tbExit As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
