Partial Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDWGS84VN2000))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.GrpMoi = New System.Windows.Forms.GroupBox()
        Me.CboMuichieumoi = New System.Windows.Forms.ComboBox()
        Me.lbMCmoi = New System.Windows.Forms.Label()
        Me.lbPhutmoi = New System.Windows.Forms.Label()
        Me.cboKTtrucmoi = New System.Windows.Forms.ComboBox()
        Me.txtPhutmoi = New System.Windows.Forms.TextBox()
        Me.lbKTmoi = New System.Windows.Forms.Label()
        Me.lbDomoi = New System.Windows.Forms.Label()
        Me.cboHemoi = New System.Windows.Forms.ComboBox()
        Me.txtDomoi = New System.Windows.Forms.TextBox()
        Me.GrpCu = New System.Windows.Forms.GroupBox()
        Me.CboMuichieucu = New System.Windows.Forms.ComboBox()
        Me.lbMCcu = New System.Windows.Forms.Label()
        Me.lbPhutcu = New System.Windows.Forms.Label()
        Me.cboKTtruccu = New System.Windows.Forms.ComboBox()
        Me.txtPhutcu = New System.Windows.Forms.TextBox()
        Me.lbKTcu = New System.Windows.Forms.Label()
        Me.lbDocu = New System.Windows.Forms.Label()
        Me.cboHecu = New System.Windows.Forms.ComboBox()
        Me.txtDocu = New System.Windows.Forms.TextBox()
        Me.Table1 = New CalviMex.Grid()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpenFile = New System.Windows.Forms.ToolStripSplitButton()
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHienThi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.cboFomatAngle = New System.Windows.Forms.ToolStripComboBox()
        Me.cboFomatCoor = New System.Windows.Forms.ToolStripComboBox()
        Me.Frame1.SuspendLayout()
        Me.GrpMoi.SuspendLayout()
        Me.GrpCu.SuspendLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 464)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(750, 17)
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.GrpMoi)
        Me.Frame1.Controls.Add(Me.GrpCu)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 46)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(150, 412)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 312)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 14)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Chọn tham số tính chuyển"
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(28, 380)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(89, 25)
        Me.Command1.TabIndex = 15
        Me.Command1.Text = "&Chuyển đổi"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'GrpMoi
        '
        Me.GrpMoi.BackColor = System.Drawing.SystemColors.Control
        Me.GrpMoi.Controls.Add(Me.CboMuichieumoi)
        Me.GrpMoi.Controls.Add(Me.lbMCmoi)
        Me.GrpMoi.Controls.Add(Me.lbPhutmoi)
        Me.GrpMoi.Controls.Add(Me.cboKTtrucmoi)
        Me.GrpMoi.Controls.Add(Me.txtPhutmoi)
        Me.GrpMoi.Controls.Add(Me.lbKTmoi)
        Me.GrpMoi.Controls.Add(Me.lbDomoi)
        Me.GrpMoi.Controls.Add(Me.cboHemoi)
        Me.GrpMoi.Controls.Add(Me.txtDomoi)
        Me.GrpMoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMoi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpMoi.Location = New System.Drawing.Point(9, 160)
        Me.GrpMoi.Name = "GrpMoi"
        Me.GrpMoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrpMoi.Size = New System.Drawing.Size(133, 148)
        Me.GrpMoi.TabIndex = 14
        Me.GrpMoi.TabStop = False
        Me.GrpMoi.Text = "Hệ tọa độ mới"
        '
        'CboMuichieumoi
        '
        Me.CboMuichieumoi.BackColor = System.Drawing.SystemColors.Window
        Me.CboMuichieumoi.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboMuichieumoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMuichieumoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieumoi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboMuichieumoi.Items.AddRange(New Object() {"3*", "6*"})
        Me.CboMuichieumoi.Location = New System.Drawing.Point(72, 118)
        Me.CboMuichieumoi.Name = "CboMuichieumoi"
        Me.CboMuichieumoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboMuichieumoi.Size = New System.Drawing.Size(49, 22)
        Me.CboMuichieumoi.TabIndex = 20
        '
        'lbMCmoi
        '
        Me.lbMCmoi.BackColor = System.Drawing.SystemColors.Control
        Me.lbMCmoi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbMCmoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMCmoi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbMCmoi.Location = New System.Drawing.Point(10, 121)
        Me.lbMCmoi.Name = "lbMCmoi"
        Me.lbMCmoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbMCmoi.Size = New System.Drawing.Size(58, 17)
        Me.lbMCmoi.TabIndex = 21
        Me.lbMCmoi.Text = "Múi chiếu"
        '
        'lbPhutmoi
        '
        Me.lbPhutmoi.AutoSize = True
        Me.lbPhutmoi.Location = New System.Drawing.Point(86, 95)
        Me.lbPhutmoi.Name = "lbPhutmoi"
        Me.lbPhutmoi.Size = New System.Drawing.Size(28, 14)
        Me.lbPhutmoi.TabIndex = 17
        Me.lbPhutmoi.Text = "phút"
        '
        'cboKTtrucmoi
        '
        Me.cboKTtrucmoi.FormattingEnabled = True
        Me.cboKTtrucmoi.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Điện Biên", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP.HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Vũng Tầu", "Yên Bái"})
        Me.cboKTtrucmoi.Location = New System.Drawing.Point(6, 64)
        Me.cboKTtrucmoi.Name = "cboKTtrucmoi"
        Me.cboKTtrucmoi.Size = New System.Drawing.Size(115, 22)
        Me.cboKTtrucmoi.Sorted = True
        Me.cboKTtrucmoi.TabIndex = 15
        Me.cboKTtrucmoi.Text = "Hà Nội"
        '
        'txtPhutmoi
        '
        Me.txtPhutmoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhutmoi.Location = New System.Drawing.Point(62, 92)
        Me.txtPhutmoi.Name = "txtPhutmoi"
        Me.txtPhutmoi.Size = New System.Drawing.Size(22, 20)
        Me.txtPhutmoi.TabIndex = 16
        Me.txtPhutmoi.Text = "00"
        Me.txtPhutmoi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbKTmoi
        '
        Me.lbKTmoi.AutoSize = True
        Me.lbKTmoi.Location = New System.Drawing.Point(3, 47)
        Me.lbKTmoi.Name = "lbKTmoi"
        Me.lbKTmoi.Size = New System.Drawing.Size(118, 14)
        Me.lbKTmoi.TabIndex = 14
        Me.lbKTmoi.Text = "Kinh tuyến trục Tỉnh,TP"
        '
        'lbDomoi
        '
        Me.lbDomoi.AutoSize = True
        Me.lbDomoi.Location = New System.Drawing.Point(42, 95)
        Me.lbDomoi.Name = "lbDomoi"
        Me.lbDomoi.Size = New System.Drawing.Size(19, 14)
        Me.lbDomoi.TabIndex = 15
        Me.lbDomoi.Text = "độ"
        '
        'cboHemoi
        '
        Me.cboHemoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHemoi.FormattingEnabled = True
        Me.cboHemoi.Items.AddRange(New Object() {"WGS84 (XY)", "WGS84 (BL)", "VN2000 (XY)", "VN2000 (BL)", "WGS84 (XYH)", "WGS84 (BLH)", "VN2000 (XYH)", "VN2000 (BLH)"})
        Me.cboHemoi.Location = New System.Drawing.Point(6, 19)
        Me.cboHemoi.Name = "cboHemoi"
        Me.cboHemoi.Size = New System.Drawing.Size(115, 22)
        Me.cboHemoi.TabIndex = 8
        '
        'txtDomoi
        '
        Me.txtDomoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtDomoi.Location = New System.Drawing.Point(6, 92)
        Me.txtDomoi.Name = "txtDomoi"
        Me.txtDomoi.Size = New System.Drawing.Size(37, 20)
        Me.txtDomoi.TabIndex = 14
        Me.txtDomoi.Text = "105"
        Me.txtDomoi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GrpCu
        '
        Me.GrpCu.BackColor = System.Drawing.SystemColors.Control
        Me.GrpCu.Controls.Add(Me.CboMuichieucu)
        Me.GrpCu.Controls.Add(Me.lbMCcu)
        Me.GrpCu.Controls.Add(Me.lbPhutcu)
        Me.GrpCu.Controls.Add(Me.cboKTtruccu)
        Me.GrpCu.Controls.Add(Me.txtPhutcu)
        Me.GrpCu.Controls.Add(Me.lbKTcu)
        Me.GrpCu.Controls.Add(Me.lbDocu)
        Me.GrpCu.Controls.Add(Me.cboHecu)
        Me.GrpCu.Controls.Add(Me.txtDocu)
        Me.GrpCu.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GrpCu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpCu.Location = New System.Drawing.Point(9, 9)
        Me.GrpCu.Name = "GrpCu"
        Me.GrpCu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrpCu.Size = New System.Drawing.Size(133, 148)
        Me.GrpCu.TabIndex = 5
        Me.GrpCu.TabStop = False
        Me.GrpCu.Text = "Hệ tọa độ cũ"
        '
        'CboMuichieucu
        '
        Me.CboMuichieucu.BackColor = System.Drawing.SystemColors.Window
        Me.CboMuichieucu.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboMuichieucu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMuichieucu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieucu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboMuichieucu.Items.AddRange(New Object() {"3*", "6*"})
        Me.CboMuichieucu.Location = New System.Drawing.Point(72, 118)
        Me.CboMuichieucu.Name = "CboMuichieucu"
        Me.CboMuichieucu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboMuichieucu.Size = New System.Drawing.Size(49, 22)
        Me.CboMuichieucu.TabIndex = 18
        '
        'lbMCcu
        '
        Me.lbMCcu.BackColor = System.Drawing.SystemColors.Control
        Me.lbMCcu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbMCcu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMCcu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbMCcu.Location = New System.Drawing.Point(10, 121)
        Me.lbMCcu.Name = "lbMCcu"
        Me.lbMCcu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbMCcu.Size = New System.Drawing.Size(58, 17)
        Me.lbMCcu.TabIndex = 19
        Me.lbMCcu.Text = "Múi chiếu"
        '
        'lbPhutcu
        '
        Me.lbPhutcu.AutoSize = True
        Me.lbPhutcu.Location = New System.Drawing.Point(86, 95)
        Me.lbPhutcu.Name = "lbPhutcu"
        Me.lbPhutcu.Size = New System.Drawing.Size(28, 14)
        Me.lbPhutcu.TabIndex = 17
        Me.lbPhutcu.Text = "phút"
        '
        'cboKTtruccu
        '
        Me.cboKTtruccu.FormattingEnabled = True
        Me.cboKTtruccu.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Điện Biên", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP.HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Vũng Tầu", "Yên Bái"})
        Me.cboKTtruccu.Location = New System.Drawing.Point(6, 64)
        Me.cboKTtruccu.Name = "cboKTtruccu"
        Me.cboKTtruccu.Size = New System.Drawing.Size(115, 22)
        Me.cboKTtruccu.Sorted = True
        Me.cboKTtruccu.TabIndex = 15
        Me.cboKTtruccu.Text = "Hà Nội"
        '
        'txtPhutcu
        '
        Me.txtPhutcu.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhutcu.Location = New System.Drawing.Point(62, 92)
        Me.txtPhutcu.Name = "txtPhutcu"
        Me.txtPhutcu.Size = New System.Drawing.Size(22, 20)
        Me.txtPhutcu.TabIndex = 16
        Me.txtPhutcu.Text = "00"
        Me.txtPhutcu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbKTcu
        '
        Me.lbKTcu.AutoSize = True
        Me.lbKTcu.Location = New System.Drawing.Point(3, 47)
        Me.lbKTcu.Name = "lbKTcu"
        Me.lbKTcu.Size = New System.Drawing.Size(118, 14)
        Me.lbKTcu.TabIndex = 14
        Me.lbKTcu.Text = "Kinh tuyến trục Tỉnh,TP"
        '
        'lbDocu
        '
        Me.lbDocu.AutoSize = True
        Me.lbDocu.Location = New System.Drawing.Point(42, 95)
        Me.lbDocu.Name = "lbDocu"
        Me.lbDocu.Size = New System.Drawing.Size(19, 14)
        Me.lbDocu.TabIndex = 15
        Me.lbDocu.Text = "độ"
        '
        'cboHecu
        '
        Me.cboHecu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHecu.FormattingEnabled = True
        Me.cboHecu.Items.AddRange(New Object() {"WGS84 (XY)", "WGS84 (BL)", "VN2000 (XY)", "VN2000 (BL)", "WGS84 (XYH)", "WGS84 (BLH)", "VN2000 (XYH)", "VN2000 (BLH)"})
        Me.cboHecu.Location = New System.Drawing.Point(6, 19)
        Me.cboHecu.Name = "cboHecu"
        Me.cboHecu.Size = New System.Drawing.Size(115, 22)
        Me.cboHecu.TabIndex = 8
        '
        'txtDocu
        '
        Me.txtDocu.BackColor = System.Drawing.SystemColors.Window
        Me.txtDocu.Location = New System.Drawing.Point(6, 92)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(37, 20)
        Me.txtDocu.TabIndex = 14
        Me.txtDocu.Text = "105"
        Me.txtDocu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Table1
        '
        Me.Table1.AllowDrop = True
        Me.Table1.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Table1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Table1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.Table1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Table1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Table1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Table1.Location = New System.Drawing.Point(165, 52)
        Me.Table1.Name = "Table1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Table1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Table1.RowHeadersWidth = 60
        Me.Table1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.Table1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.Size = New System.Drawing.Size(576, 410)
        Me.Table1.TabIndex = 49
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
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpenFile, Me.mnuSaveFile, Me.mnuConvert, Me.mnuHienThi, Me.mnuExit, Me.mnuHelp, Me.cboFomatAngle, Me.cboFomatCoor})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(750, 42)
        Me.MenuStrip1.TabIndex = 52
        '
        'mnuNew
        '
        Me.mnuNew.Image = CType(resources.GetObject("mnuNew.Image"), System.Drawing.Image)
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(65, 38)
        Me.mnuNew.Text = "Tạo mới"
        Me.mnuNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuOpenFile
        '
        Me.mnuOpenFile.DropDownButtonWidth = 15
        Me.mnuOpenFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecentToolStripMenuItem})
        Me.mnuOpenFile.Image = CType(resources.GetObject("mnuOpenFile.Image"), System.Drawing.Image)
        Me.mnuOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.mnuOpenFile.Name = "mnuOpenFile"
        Me.mnuOpenFile.Size = New System.Drawing.Size(64, 35)
        Me.mnuOpenFile.Text = "Mở tệp"
        Me.mnuOpenFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuOpenFile.ToolTipText = "Mở tệp tệp số liệu"
        '
        'RecentToolStripMenuItem
        '
        Me.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem"
        Me.RecentToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.RecentToolStripMenuItem.Text = "Tệp đã mở"
        '
        'mnuSaveFile
        '
        Me.mnuSaveFile.Image = CType(resources.GetObject("mnuSaveFile.Image"), System.Drawing.Image)
        Me.mnuSaveFile.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSaveFile.Name = "mnuSaveFile"
        Me.mnuSaveFile.Size = New System.Drawing.Size(58, 38)
        Me.mnuSaveFile.Text = "Ghi tệp"
        Me.mnuSaveFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuConvert
        '
        Me.mnuConvert.Image = CType(resources.GetObject("mnuConvert.Image"), System.Drawing.Image)
        Me.mnuConvert.Name = "mnuConvert"
        Me.mnuConvert.Size = New System.Drawing.Size(85, 38)
        Me.mnuConvert.Text = "Tính chuyển"
        Me.mnuConvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuHienThi
        '
        Me.mnuHienThi.Image = CType(resources.GetObject("mnuHienThi.Image"), System.Drawing.Image)
        Me.mnuHienThi.Name = "mnuHienThi"
        Me.mnuHienThi.Size = New System.Drawing.Size(61, 38)
        Me.mnuHienThi.Text = "Hiển thị"
        Me.mnuHienThi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuExit
        '
        Me.mnuExit.Image = CType(resources.GetObject("mnuExit.Image"), System.Drawing.Image)
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(50, 38)
        Me.mnuExit.Text = "Thoát"
        Me.mnuExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuHelp
        '
        Me.mnuHelp.Image = CType(resources.GetObject("mnuHelp.Image"), System.Drawing.Image)
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(65, 38)
        Me.mnuHelp.Text = "Trợ giúp"
        Me.mnuHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'cboFomatAngle
        '
        Me.cboFomatAngle.Items.AddRange(New Object() {"### 00 00", "### 00 00.0", "### 00 00.00", "### 00 00.000", "### 00 00.0000", "### 00 00.00000", "### 00 00.000000"})
        Me.cboFomatAngle.Name = "cboFomatAngle"
        Me.cboFomatAngle.Size = New System.Drawing.Size(120, 38)
        Me.cboFomatAngle.Text = "### 00 00.00000"
        '
        'cboFomatCoor
        '
        Me.cboFomatCoor.AutoCompleteCustomSource.AddRange(New String() {"0.000"})
        Me.cboFomatCoor.DropDownWidth = 60
        Me.cboFomatCoor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.cboFomatCoor.Items.AddRange(New Object() {"0", "0.0", "0.00", "0.000", "0.0000", "0.00000"})
        Me.cboFomatCoor.Name = "cboFomatCoor"
        Me.cboFomatCoor.Size = New System.Drawing.Size(75, 38)
        Me.cboFomatCoor.Text = "0.000"
        '
        'frmCDWGS84VN2000
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(750, 481)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Table1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(43, 74)
        Me.Name = "frmCDWGS84VN2000"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CHUYỂN ĐỔI TỌA ĐỘ WGS84 SANG VN2000 VÀ NGƯỢC LẠI"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GrpMoi.ResumeLayout(False)
        Me.GrpMoi.PerformLayout()
        Me.GrpCu.ResumeLayout(False)
        Me.GrpCu.PerformLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
