Partial Class frmRaidiem
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRaidiem))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbHformat = New System.Windows.Forms.ComboBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ChkDiem = New System.Windows.Forms.CheckBox
        Me.cboDocao = New System.Windows.Forms.ComboBox
        Me.cboMadiem = New System.Windows.Forms.ComboBox
        Me.cboTendiem = New System.Windows.Forms.ComboBox
        Me.ChkDocao = New System.Windows.Forms.CheckBox
        Me.ChkMadiem = New System.Windows.Forms.CheckBox
        Me.ChkTendiem = New System.Windows.Forms.CheckBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.cmdThoat = New System.Windows.Forms.Button
        Me.cmdRaidiem = New System.Windows.Forms.Button
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCoordStandard = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTopconXYZCoord = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTopconXYZMeanGTS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTopconXYZMeanSSS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLeicaIDX = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSokkiaXYZ = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewPoint = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNamePoint = New System.Windows.Forms.TextBox
        Me.rdPointStyle3 = New System.Windows.Forms.RadioButton
        Me.rdPointStyle2 = New System.Windows.Forms.RadioButton
        Me.rdPointStyle1 = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.rdPointAttribute = New System.Windows.Forms.RadioButton
        Me.rdPointSingle = New System.Windows.Forms.RadioButton
        Me.Grid = New CalviMex.Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 435)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(792, 15)
        Me.ProgressBar1.TabIndex = 34
        Me.ProgressBar1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cbHformat)
        Me.GroupBox3.Controls.Add(Me.txtWidth)
        Me.GroupBox3.Controls.Add(Me.txtHeight)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 258)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(178, 94)
        Me.GroupBox3.TabIndex = 24
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Kích thước"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 15)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "ĐCX (độ cao)"
        '
        'cbHformat
        '
        Me.cbHformat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHformat.FormattingEnabled = True
        Me.cbHformat.Items.AddRange(New Object() {"0", "0.0", "0.00", "0.000", "0.0000"})
        Me.cbHformat.Location = New System.Drawing.Point(102, 62)
        Me.cbHformat.Name = "cbHformat"
        Me.cbHformat.Size = New System.Drawing.Size(70, 23)
        Me.cbHformat.TabIndex = 44
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(102, 40)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(51, 21)
        Me.txtWidth.TabIndex = 18
        Me.txtWidth.Text = "1"
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(102, 16)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(51, 21)
        Me.txtHeight.TabIndex = 17
        Me.txtHeight.Text = "1"
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Tỷ lệ rộng/cao"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 15)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Chiều cao chữ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ChkDiem)
        Me.GroupBox2.Controls.Add(Me.cboDocao)
        Me.GroupBox2.Controls.Add(Me.cboMadiem)
        Me.GroupBox2.Controls.Add(Me.cboTendiem)
        Me.GroupBox2.Controls.Add(Me.ChkDocao)
        Me.GroupBox2.Controls.Add(Me.ChkMadiem)
        Me.GroupBox2.Controls.Add(Me.ChkTendiem)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(11, 115)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(179, 137)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Hiện lớp và vị trí bắt điểm"
        '
        'ChkDiem
        '
        Me.ChkDiem.AutoSize = True
        Me.ChkDiem.Checked = True
        Me.ChkDiem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDiem.Location = New System.Drawing.Point(6, 87)
        Me.ChkDiem.Name = "ChkDiem"
        Me.ChkDiem.Size = New System.Drawing.Size(120, 19)
        Me.ChkDiem.TabIndex = 23
        Me.ChkDiem.Text = "Hiển thị lớp điểm"
        Me.ChkDiem.UseVisualStyleBackColor = True
        '
        'cboDocao
        '
        Me.cboDocao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocao.FormattingEnabled = True
        Me.cboDocao.Items.AddRange(New Object() {"Dưới+Trái", "Dưới+Giữa", "Dưới+Phải", "Giữa+Trái", "Giữa+Giữa", "Giữa+Phải", "Trên+Trái", "Trên+Giữa", "Trên+Phải", "Dấu chấm", "Tách Z"})
        Me.cboDocao.Location = New System.Drawing.Point(88, 62)
        Me.cboDocao.Name = "cboDocao"
        Me.cboDocao.Size = New System.Drawing.Size(85, 23)
        Me.cboDocao.TabIndex = 16
        '
        'cboMadiem
        '
        Me.cboMadiem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMadiem.FormattingEnabled = True
        Me.cboMadiem.Items.AddRange(New Object() {"Dưới+Trái", "Dưới+Giữa", "Dưới+Phải", "Giữa+Trái", "Giữa+Giữa", "Giữa+Phải", "Trên+Trái", "Trên+Giữa", "Trên+Phải"})
        Me.cboMadiem.Location = New System.Drawing.Point(88, 39)
        Me.cboMadiem.Name = "cboMadiem"
        Me.cboMadiem.Size = New System.Drawing.Size(85, 23)
        Me.cboMadiem.TabIndex = 15
        '
        'cboTendiem
        '
        Me.cboTendiem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTendiem.FormattingEnabled = True
        Me.cboTendiem.Items.AddRange(New Object() {"Dưới+Trái", "Dưới+Giữa", "Dưới+Phải", "Giữa+Trái", "Giữa+Giữa", "Giữa+Phải", "Trên+Trái", "Trên+Giữa", "Trên+Phải"})
        Me.cboTendiem.Location = New System.Drawing.Point(88, 16)
        Me.cboTendiem.Name = "cboTendiem"
        Me.cboTendiem.Size = New System.Drawing.Size(85, 23)
        Me.cboTendiem.TabIndex = 14
        '
        'ChkDocao
        '
        Me.ChkDocao.AutoSize = True
        Me.ChkDocao.Checked = True
        Me.ChkDocao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocao.Location = New System.Drawing.Point(6, 64)
        Me.ChkDocao.Name = "ChkDocao"
        Me.ChkDocao.Size = New System.Drawing.Size(65, 19)
        Me.ChkDocao.TabIndex = 2
        Me.ChkDocao.Text = "Độ cao"
        Me.ChkDocao.UseVisualStyleBackColor = True
        '
        'ChkMadiem
        '
        Me.ChkMadiem.AutoSize = True
        Me.ChkMadiem.Checked = True
        Me.ChkMadiem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkMadiem.Location = New System.Drawing.Point(6, 41)
        Me.ChkMadiem.Name = "ChkMadiem"
        Me.ChkMadiem.Size = New System.Drawing.Size(73, 19)
        Me.ChkMadiem.TabIndex = 1
        Me.ChkMadiem.Text = "Mã điểm"
        Me.ChkMadiem.UseVisualStyleBackColor = True
        '
        'ChkTendiem
        '
        Me.ChkTendiem.AutoSize = True
        Me.ChkTendiem.Checked = True
        Me.ChkTendiem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkTendiem.Location = New System.Drawing.Point(6, 17)
        Me.ChkTendiem.Name = "ChkTendiem"
        Me.ChkTendiem.Size = New System.Drawing.Size(78, 19)
        Me.ChkTendiem.TabIndex = 0
        Me.ChkTendiem.Text = "Tên điểm"
        Me.ChkTendiem.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(78, 48)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(94, 80)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 46
        Me.PictureBox3.TabStop = False
        '
        'cmdThoat
        '
        Me.cmdThoat.BackColor = System.Drawing.SystemColors.Control
        Me.cmdThoat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdThoat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdThoat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdThoat.Location = New System.Drawing.Point(57, 395)
        Me.cmdThoat.Name = "cmdThoat"
        Me.cmdThoat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdThoat.Size = New System.Drawing.Size(90, 30)
        Me.cmdThoat.TabIndex = 37
        Me.cmdThoat.Text = "&Thoát"
        Me.cmdThoat.UseVisualStyleBackColor = False
        '
        'cmdRaidiem
        '
        Me.cmdRaidiem.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRaidiem.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRaidiem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRaidiem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRaidiem.Image = CType(resources.GetObject("cmdRaidiem.Image"), System.Drawing.Image)
        Me.cmdRaidiem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRaidiem.Location = New System.Drawing.Point(57, 358)
        Me.cmdRaidiem.Name = "cmdRaidiem"
        Me.cmdRaidiem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRaidiem.Size = New System.Drawing.Size(90, 30)
        Me.cmdRaidiem.TabIndex = 20
        Me.cmdRaidiem.Text = "&Rải điểm"
        Me.cmdRaidiem.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuViewPoint, Me.ExportExcel, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(792, 39)
        Me.MenuStrip1.TabIndex = 43
        '
        'mnuNew
        '
        Me.mnuNew.Image = CType(resources.GetObject("mnuNew.Image"), System.Drawing.Image)
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeyDisplayString = ""
        Me.mnuNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuNew.Size = New System.Drawing.Size(65, 35)
        Me.mnuNew.Text = "&Tạo mới"
        Me.mnuNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuNew.ToolTipText = "Nhấn Ctrl+N"
        '
        'mnuOpen
        '
        Me.mnuOpen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCoordStandard, Me.ToolStripSeparator1, Me.mnuTopconXYZCoord, Me.mnuTopconXYZMeanGTS, Me.mnuTopconXYZMeanSSS, Me.mnuLeicaIDX, Me.mnuSokkiaXYZ, Me.ToolStripSeparator2, Me.RecentToolStripMenuItem})
        Me.mnuOpen.Image = My.Resources.Resources.openHS
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.Size = New System.Drawing.Size(93, 35)
        Me.mnuOpen.Text = "&Mở tệp tọa độ"
        Me.mnuOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuCoordStandard
        '
        Me.mnuCoordStandard.Name = "mnuCoordStandard"
        Me.mnuCoordStandard.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuCoordStandard.Size = New System.Drawing.Size(251, 22)
        Me.mnuCoordStandard.Text = "Định dạng chuẩn pxyzc"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(248, 6)
        '
        'mnuTopconXYZCoord
        '
        Me.mnuTopconXYZCoord.Name = "mnuTopconXYZCoord"
        Me.mnuTopconXYZCoord.Size = New System.Drawing.Size(251, 22)
        Me.mnuTopconXYZCoord.Text = "Topcon xyz x+00.._ y+00.. _z+00.."
        '
        'mnuTopconXYZMeanGTS
        '
        Me.mnuTopconXYZMeanGTS.Name = "mnuTopconXYZMeanGTS"
        Me.mnuTopconXYZMeanGTS.Size = New System.Drawing.Size(251, 22)
        Me.mnuTopconXYZMeanGTS.Text = "Topcon xyz Mean GTS"
        '
        'mnuTopconXYZMeanSSS
        '
        Me.mnuTopconXYZMeanSSS.Name = "mnuTopconXYZMeanSSS"
        Me.mnuTopconXYZMeanSSS.Size = New System.Drawing.Size(251, 22)
        Me.mnuTopconXYZMeanSSS.Text = "Topcon xyz Mean SSS"
        '
        'mnuLeicaIDX
        '
        Me.mnuLeicaIDX.Name = "mnuLeicaIDX"
        Me.mnuLeicaIDX.Size = New System.Drawing.Size(251, 22)
        Me.mnuLeicaIDX.Text = "Leica xyz to idx file"
        '
        'mnuSokkiaXYZ
        '
        Me.mnuSokkiaXYZ.Name = "mnuSokkiaXYZ"
        Me.mnuSokkiaXYZ.Size = New System.Drawing.Size(251, 22)
        Me.mnuSokkiaXYZ.Text = "Sokkia xyz"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(248, 6)
        '
        'RecentToolStripMenuItem
        '
        Me.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem"
        Me.RecentToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.RecentToolStripMenuItem.Text = "Tệp đã mở"
        '
        'mnuSave
        '
        Me.mnuSave.Image = CType(resources.GetObject("mnuSave.Image"), System.Drawing.Image)
        Me.mnuSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(81, 35)
        Me.mnuSave.Text = "&Lưu số liệu"
        Me.mnuSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuViewPoint
        '
        Me.mnuViewPoint.Image = CType(resources.GetObject("mnuViewPoint.Image"), System.Drawing.Image)
        Me.mnuViewPoint.Name = "mnuViewPoint"
        Me.mnuViewPoint.Size = New System.Drawing.Size(69, 35)
        Me.mnuViewPoint.Text = "&Rải điểm"
        Me.mnuViewPoint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ExportExcel
        '
        Me.ExportExcel.Image = CType(resources.GetObject("ExportExcel.Image"), System.Drawing.Image)
        Me.ExportExcel.Name = "ExportExcel"
        Me.ExportExcel.Size = New System.Drawing.Size(106, 35)
        Me.ExportExcel.Text = "&Xuất sang Excel"
        Me.ExportExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuHelp
        '
        Me.mnuHelp.Image = CType(resources.GetObject("mnuHelp.Image"), System.Drawing.Image)
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(65, 35)
        Me.mnuHelp.Text = "Trợ giúp"
        Me.mnuHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtNamePoint)
        Me.GroupBox1.Controls.Add(Me.rdPointStyle3)
        Me.GroupBox1.Controls.Add(Me.rdPointStyle2)
        Me.GroupBox1.Controls.Add(Me.rdPointStyle1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 115)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(179, 137)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hiện lớp và vị trí bắt điểm"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Tập điểm"
        '
        'txtNamePoint
        '
        Me.txtNamePoint.Location = New System.Drawing.Point(78, 20)
        Me.txtNamePoint.Name = "txtNamePoint"
        Me.txtNamePoint.Size = New System.Drawing.Size(94, 21)
        Me.txtNamePoint.TabIndex = 47
        Me.txtNamePoint.Text = "Diem do"
        '
        'rdPointStyle3
        '
        Me.rdPointStyle3.AutoSize = True
        Me.rdPointStyle3.Location = New System.Drawing.Point(9, 109)
        Me.rdPointStyle3.Name = "rdPointStyle3"
        Me.rdPointStyle3.Size = New System.Drawing.Size(60, 19)
        Me.rdPointStyle3.TabIndex = 18
        Me.rdPointStyle3.TabStop = True
        Me.rdPointStyle3.Text = "Kiểu 3"
        Me.rdPointStyle3.UseVisualStyleBackColor = True
        '
        'rdPointStyle2
        '
        Me.rdPointStyle2.AutoSize = True
        Me.rdPointStyle2.Location = New System.Drawing.Point(9, 81)
        Me.rdPointStyle2.Name = "rdPointStyle2"
        Me.rdPointStyle2.Size = New System.Drawing.Size(60, 19)
        Me.rdPointStyle2.TabIndex = 17
        Me.rdPointStyle2.TabStop = True
        Me.rdPointStyle2.Text = "Kiểu 2"
        Me.rdPointStyle2.UseVisualStyleBackColor = True
        '
        'rdPointStyle1
        '
        Me.rdPointStyle1.AutoSize = True
        Me.rdPointStyle1.Checked = True
        Me.rdPointStyle1.Location = New System.Drawing.Point(9, 54)
        Me.rdPointStyle1.Name = "rdPointStyle1"
        Me.rdPointStyle1.Size = New System.Drawing.Size(60, 19)
        Me.rdPointStyle1.TabIndex = 16
        Me.rdPointStyle1.TabStop = True
        Me.rdPointStyle1.Text = "Kiểu 1"
        Me.rdPointStyle1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(78, 48)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(94, 80)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(78, 48)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(94, 80)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 45
        Me.PictureBox2.TabStop = False
        '
        'rdPointAttribute
        '
        Me.rdPointAttribute.AutoSize = True
        Me.rdPointAttribute.Checked = True
        Me.rdPointAttribute.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdPointAttribute.Location = New System.Drawing.Point(21, 56)
        Me.rdPointAttribute.Name = "rdPointAttribute"
        Me.rdPointAttribute.Size = New System.Drawing.Size(148, 19)
        Me.rdPointAttribute.TabIndex = 46
        Me.rdPointAttribute.TabStop = True
        Me.rdPointAttribute.Text = "Rải điểm đo CalviMex"
        Me.rdPointAttribute.UseVisualStyleBackColor = True
        '
        'rdPointSingle
        '
        Me.rdPointSingle.AutoSize = True
        Me.rdPointSingle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdPointSingle.Location = New System.Drawing.Point(21, 80)
        Me.rdPointSingle.Name = "rdPointSingle"
        Me.rdPointSingle.Size = New System.Drawing.Size(142, 19)
        Me.rdPointSingle.TabIndex = 45
        Me.rdPointSingle.Text = "Rải thành text độc lập"
        Me.rdPointSingle.UseVisualStyleBackColor = True
        '
        'Grid
        '
        Me.Grid.AllowDrop = True
        Me.Grid.AllowUserToOrderColumns = True
        Me.Grid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle12
        Me.Grid.Location = New System.Drawing.Point(196, 46)
        Me.Grid.Name = "Grid"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.Grid.RowHeadersWidth = 65
        Me.Grid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid.RowsDefaultCellStyle = DataGridViewCellStyle14
        Me.Grid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid.Size = New System.Drawing.Size(591, 387)
        Me.Grid.TabIndex = 42
        Me.Grid.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'frmRaidiem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(792, 450)
        Me.Controls.Add(Me.rdPointAttribute)
        Me.Controls.Add(Me.rdPointSingle)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.cmdThoat)
        Me.Controls.Add(Me.cmdRaidiem)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmRaidiem"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CALVIMEX-RẢI ĐIỂM ĐO"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
