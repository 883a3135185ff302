<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDMuichieu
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
	Public WithEvents OptKrasovski As System.Windows.Forms.RadioButton
	Public WithEvents OptWGS84 As System.Windows.Forms.RadioButton
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents txtL01 As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDMuichieu))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
		Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
		Me.txtMota = New System.Windows.Forms.TextBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.cboKTtrucmoi = New System.Windows.Forms.ComboBox
		Me.lbKTmoi = New System.Windows.Forms.Label
		Me.CboMuichieumoi = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtH02 = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.txtL02 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Command1 = New System.Windows.Forms.Button
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.OptKrasovski = New System.Windows.Forms.RadioButton
		Me.OptWGS84 = New System.Windows.Forms.RadioButton
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.cboKTtruccu = New System.Windows.Forms.ComboBox
		Me.lbKTcu = New System.Windows.Forms.Label
		Me.CboMuichieucu = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtH01 = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtL01 = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Command2 = New System.Windows.Forms.Button
		Me.tbToolBar = New System.Windows.Forms.ToolStrip
		Me.tbNewFile = New System.Windows.Forms.ToolStripButton
		Me.tbOpenFile = New System.Windows.Forms.ToolStripSplitButton
		Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.tbSaveFile = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.tbHelp = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.tbExit = New System.Windows.Forms.ToolStripMenuItem
		Me.Table1 = New CalviMex.Grid
		Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Frame1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.tbToolBar.SuspendLayout()
		CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ProgressBar1.Location = New System.Drawing.Point(0, 488)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(573, 17)
		Me.ProgressBar1.TabIndex = 2
		Me.ProgressBar1.Visible = False
		'
		'txtMota
		'
		Me.txtMota.AcceptsReturn = True
		Me.txtMota.BackColor = System.Drawing.SystemColors.Window
		Me.txtMota.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMota.Font = New System.Drawing.Font("Times New Roman", 12.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMota.ForeColor = System.Drawing.Color.Blue
		Me.txtMota.Location = New System.Drawing.Point(160, 45)
		Me.txtMota.MaxLength = 0
		Me.txtMota.Name = "txtMota"
		Me.txtMota.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMota.Size = New System.Drawing.Size(406, 27)
		Me.txtMota.TabIndex = 0
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Frame2)
		Me.Frame1.Controls.Add(Me.Command1)
		Me.Frame1.Controls.Add(Me.Frame4)
		Me.Frame1.Controls.Add(Me.Frame3)
		Me.Frame1.Controls.Add(Me.Command2)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(9, 39)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(145, 446)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.cboKTtrucmoi)
		Me.Frame2.Controls.Add(Me.lbKTmoi)
		Me.Frame2.Controls.Add(Me.CboMuichieumoi)
		Me.Frame2.Controls.Add(Me.Label3)
		Me.Frame2.Controls.Add(Me.txtH02)
		Me.Frame2.Controls.Add(Me.Label6)
		Me.Frame2.Controls.Add(Me.txtL02)
		Me.Frame2.Controls.Add(Me.Label4)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 239)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(131, 141)
		Me.Frame2.TabIndex = 8
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "K.Tuyến trục mới"
		'
		'cboKTtrucmoi
		'
		Me.cboKTtrucmoi.FormattingEnabled = True
		Me.cboKTtrucmoi.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Điện Biên", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP.HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Vũng Tầu", "Yên Bái"})
		Me.cboKTtrucmoi.Location = New System.Drawing.Point(8, 34)
		Me.cboKTtrucmoi.Name = "cboKTtrucmoi"
		Me.cboKTtrucmoi.Size = New System.Drawing.Size(115, 22)
		Me.cboKTtrucmoi.Sorted = True
		Me.cboKTtrucmoi.TabIndex = 28
		Me.cboKTtrucmoi.Text = "Hà Nội"
		'
		'lbKTmoi
		'
		Me.lbKTmoi.AutoSize = True
		Me.lbKTmoi.Location = New System.Drawing.Point(5, 17)
		Me.lbKTmoi.Name = "lbKTmoi"
		Me.lbKTmoi.Size = New System.Drawing.Size(118, 14)
		Me.lbKTmoi.TabIndex = 27
		Me.lbKTmoi.Text = "Kinh tuyến trục Tỉnh,TP"
		'
		'CboMuichieumoi
		'
		Me.CboMuichieumoi.BackColor = System.Drawing.SystemColors.Window
		Me.CboMuichieumoi.Cursor = System.Windows.Forms.Cursors.Default
		Me.CboMuichieumoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CboMuichieumoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CboMuichieumoi.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CboMuichieumoi.Items.AddRange(New Object() {"GAUSS", "UTM 6*", "UTM 3*"})
		Me.CboMuichieumoi.Location = New System.Drawing.Point(65, 112)
		Me.CboMuichieumoi.Name = "CboMuichieumoi"
		Me.CboMuichieumoi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CboMuichieumoi.Size = New System.Drawing.Size(62, 22)
		Me.CboMuichieumoi.TabIndex = 11
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(5, 116)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(68, 17)
		Me.Label3.TabIndex = 26
		Me.Label3.Text = "Phép chiếu"
		'
		'txtH02
		'
		Me.txtH02.AcceptsReturn = True
		Me.txtH02.BackColor = System.Drawing.SystemColors.Window
		Me.txtH02.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtH02.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtH02.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtH02.Location = New System.Drawing.Point(64, 87)
		Me.txtH02.MaxLength = 0
		Me.txtH02.Name = "txtH02"
		Me.txtH02.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtH02.Size = New System.Drawing.Size(63, 20)
		Me.txtH02.TabIndex = 10
		Me.txtH02.Text = "0"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(4, 92)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(69, 17)
		Me.Label6.TabIndex = 24
		Me.Label6.Text = "Độ cao MC"
		'
		'txtL02
		'
		Me.txtL02.AcceptsReturn = True
		Me.txtL02.BackColor = System.Drawing.SystemColors.Window
		Me.txtL02.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtL02.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtL02.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtL02.Location = New System.Drawing.Point(64, 62)
		Me.txtL02.MaxLength = 0
		Me.txtL02.Name = "txtL02"
		Me.txtL02.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtL02.Size = New System.Drawing.Size(63, 20)
		Me.txtL02.TabIndex = 9
		Me.txtL02.Text = "105  00"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(4, 67)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(49, 17)
		Me.Label4.TabIndex = 21
		Me.Label4.Text = "Kinh độ"
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(27, 384)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(89, 25)
		Me.Command1.TabIndex = 13
		Me.Command1.Text = "&Chuyển đổi"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.OptKrasovski)
		Me.Frame4.Controls.Add(Me.OptWGS84)
		Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(8, 14)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(131, 72)
		Me.Frame4.TabIndex = 1
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "Chọn Elipsoid"
		'
		'OptKrasovski
		'
		Me.OptKrasovski.BackColor = System.Drawing.SystemColors.Control
		Me.OptKrasovski.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptKrasovski.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptKrasovski.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptKrasovski.Location = New System.Drawing.Point(8, 46)
		Me.OptKrasovski.Name = "OptKrasovski"
		Me.OptKrasovski.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptKrasovski.Size = New System.Drawing.Size(81, 17)
		Me.OptKrasovski.TabIndex = 3
		Me.OptKrasovski.TabStop = True
		Me.OptKrasovski.Text = "Krasovski"
		Me.OptKrasovski.UseVisualStyleBackColor = False
		'
		'OptWGS84
		'
		Me.OptWGS84.BackColor = System.Drawing.SystemColors.Control
		Me.OptWGS84.Checked = True
		Me.OptWGS84.Cursor = System.Windows.Forms.Cursors.Default
		Me.OptWGS84.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OptWGS84.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OptWGS84.Location = New System.Drawing.Point(8, 20)
		Me.OptWGS84.Name = "OptWGS84"
		Me.OptWGS84.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OptWGS84.Size = New System.Drawing.Size(81, 17)
		Me.OptWGS84.TabIndex = 2
		Me.OptWGS84.TabStop = True
		Me.OptWGS84.Text = "WGS-84"
		Me.OptWGS84.UseVisualStyleBackColor = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.cboKTtruccu)
		Me.Frame3.Controls.Add(Me.lbKTcu)
		Me.Frame3.Controls.Add(Me.CboMuichieucu)
		Me.Frame3.Controls.Add(Me.Label2)
		Me.Frame3.Controls.Add(Me.txtH01)
		Me.Frame3.Controls.Add(Me.Label5)
		Me.Frame3.Controls.Add(Me.txtL01)
		Me.Frame3.Controls.Add(Me.Label1)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 92)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(131, 141)
		Me.Frame3.TabIndex = 4
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "K.Tuyến trục cũ"
		'
		'cboKTtruccu
		'
		Me.cboKTtruccu.FormattingEnabled = True
		Me.cboKTtruccu.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Điện Biên", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP.HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Vũng Tầu", "Yên Bái"})
		Me.cboKTtruccu.Location = New System.Drawing.Point(8, 36)
		Me.cboKTtruccu.Name = "cboKTtruccu"
		Me.cboKTtruccu.Size = New System.Drawing.Size(115, 22)
		Me.cboKTtruccu.Sorted = True
		Me.cboKTtruccu.TabIndex = 24
		Me.cboKTtruccu.Text = "Hà Nội"
		'
		'lbKTcu
		'
		Me.lbKTcu.AutoSize = True
		Me.lbKTcu.Location = New System.Drawing.Point(5, 19)
		Me.lbKTcu.Name = "lbKTcu"
		Me.lbKTcu.Size = New System.Drawing.Size(118, 14)
		Me.lbKTcu.TabIndex = 23
		Me.lbKTcu.Text = "Kinh tuyến trục Tỉnh,TP"
		'
		'CboMuichieucu
		'
		Me.CboMuichieucu.BackColor = System.Drawing.SystemColors.Window
		Me.CboMuichieucu.Cursor = System.Windows.Forms.Cursors.Default
		Me.CboMuichieucu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CboMuichieucu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CboMuichieucu.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CboMuichieucu.Items.AddRange(New Object() {"GAUSS", "UTM 6*", "UTM 3*"})
		Me.CboMuichieucu.Location = New System.Drawing.Point(65, 114)
		Me.CboMuichieucu.Name = "CboMuichieucu"
		Me.CboMuichieucu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CboMuichieucu.Size = New System.Drawing.Size(62, 22)
		Me.CboMuichieucu.TabIndex = 7
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(5, 119)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(68, 17)
		Me.Label2.TabIndex = 22
		Me.Label2.Text = "Phép chiếu"
		'
		'txtH01
		'
		Me.txtH01.AcceptsReturn = True
		Me.txtH01.BackColor = System.Drawing.SystemColors.Window
		Me.txtH01.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtH01.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtH01.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtH01.Location = New System.Drawing.Point(64, 89)
		Me.txtH01.MaxLength = 0
		Me.txtH01.Name = "txtH01"
		Me.txtH01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtH01.Size = New System.Drawing.Size(63, 20)
		Me.txtH01.TabIndex = 6
		Me.txtH01.Text = "0"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(4, 94)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(69, 17)
		Me.Label5.TabIndex = 20
		Me.Label5.Text = "Độ cao MC"
		'
		'txtL01
		'
		Me.txtL01.AcceptsReturn = True
		Me.txtL01.BackColor = System.Drawing.SystemColors.Window
		Me.txtL01.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtL01.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtL01.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtL01.Location = New System.Drawing.Point(64, 64)
		Me.txtL01.MaxLength = 0
		Me.txtL01.Name = "txtL01"
		Me.txtL01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtL01.Size = New System.Drawing.Size(63, 20)
		Me.txtL01.TabIndex = 5
		Me.txtL01.Text = "105  00"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(4, 69)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(49, 17)
		Me.Label1.TabIndex = 17
		Me.Label1.Text = "Kinh độ"
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(27, 414)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(89, 25)
		Me.Command2.TabIndex = 14
		Me.Command2.Text = "T&hoát"
		Me.Command2.UseVisualStyleBackColor = False
		'
		'tbToolBar
		'
		Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator3, Me.tbHelp, Me.ToolStripSeparator4, Me.tbExit})
		Me.tbToolBar.Location = New System.Drawing.Point(0, 0)
		Me.tbToolBar.Name = "tbToolBar"
		Me.tbToolBar.Size = New System.Drawing.Size(573, 39)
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
		Me.RecentToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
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
		Me.Table1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.Table1.DefaultCellStyle = DataGridViewCellStyle3
		Me.Table1.Location = New System.Drawing.Point(161, 80)
		Me.Table1.Name = "Table1"
		DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Table1.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
		Me.Table1.RowHeadersWidth = 60
		Me.Table1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.Table1.RowsDefaultCellStyle = DataGridViewCellStyle5
		Me.Table1.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		Me.Table1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.Table1.Size = New System.Drawing.Size(405, 405)
		Me.Table1.TabIndex = 47
		Me.Table1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
		'
		'Column1
		'
		Me.Column1.HeaderText = "Column1"
		Me.Column1.Name = "Column1"
		Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.Column1.Width = 90
		'
		'Column2
		'
		DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
		DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.Column2.DefaultCellStyle = DataGridViewCellStyle6
		Me.Column2.HeaderText = "Column2"
		Me.Column2.Name = "Column2"
		Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.Column2.Width = 110
		'
		'Column3
		'
		Me.Column3.HeaderText = "Column3"
		Me.Column3.Name = "Column3"
		Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.Column3.Width = 110
		'
		'frmCDMuichieu
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(573, 505)
		Me.Controls.Add(Me.tbToolBar)
		Me.Controls.Add(Me.Table1)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.txtMota)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(43, 74)
		Me.MaximizeBox = False
		Me.Name = "frmCDMuichieu"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "CHUYỂN ĐỔI TỌA ĐỘ XY GIỮA CÁC MÚI CHIẾU"
		Me.Frame1.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame4.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.tbToolBar.ResumeLayout(False)
		Me.tbToolBar.PerformLayout()
		CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents txtL02 As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents txtH01 As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents txtH02 As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents CboMuichieucu As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents CboMuichieumoi As System.Windows.Forms.ComboBox
    Friend WithEvents Table1 As CalviMex.Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboKTtruccu As System.Windows.Forms.ComboBox
    Friend WithEvents lbKTcu As System.Windows.Forms.Label
    Friend WithEvents cboKTtrucmoi As System.Windows.Forms.ComboBox
    Friend WithEvents lbKTmoi As System.Windows.Forms.Label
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
