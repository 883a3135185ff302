Partial Class frmChitiet
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChitiet))
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OptInputStyle1 = New System.Windows.Forms.RadioButton
        Me.OptGocthiendinh = New System.Windows.Forms.RadioButton
        Me.OptInputStyle4 = New System.Windows.Forms.RadioButton
        Me.OptInputStyle3 = New System.Windows.Forms.RadioButton
        Me.OptInputStyle2 = New System.Windows.Forms.RadioButton
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuTaomoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDocsolieugoc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCoordStandard = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTopconXYZCoord = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTopconXYZMean = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSokkiaXYZ = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDocsolieudo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTheodolite = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLeicaGSI = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLeicaIDX = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNikonRAW = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTopconGT6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTopconTOP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSokkiaSDR = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSouthGT6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSouthTOP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGhisolieugocratep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGhisolieudoratep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTinhXYH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXuattepXYH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHienThi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTroGiup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThoat = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer
        Me.BangDiemgoc = New CalviMex.Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Bangdiemdo = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.BangXYH = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btConvert = New System.Windows.Forms.Button
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.lbFormat = New System.Windows.Forms.Label
        Me.btSave = New System.Windows.Forms.Button
        Me.btOpen = New System.Windows.Forms.Button
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.Grid1 = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Grid2 = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNamePoint = New System.Windows.Forms.TextBox
        Me.rdPointStype3 = New System.Windows.Forms.RadioButton
        Me.rdPointStype2 = New System.Windows.Forms.RadioButton
        Me.rdPointStype1 = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtHformat = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkNoiTramMay = New System.Windows.Forms.CheckBox
        Me.ChkDiem = New System.Windows.Forms.CheckBox
        Me.cboDocao = New System.Windows.Forms.ComboBox
        Me.cboMadiem = New System.Windows.Forms.ComboBox
        Me.CboTendiem = New System.Windows.Forms.ComboBox
        Me.ChkDocao = New System.Windows.Forms.CheckBox
        Me.ChkMadiem = New System.Windows.Forms.CheckBox
        Me.ChkTendiem = New System.Windows.Forms.CheckBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.rdPointAttribute = New System.Windows.Forms.RadioButton
        Me.rdPointSingle = New System.Windows.Forms.RadioButton
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CboFormatAngle = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.OptDeg = New System.Windows.Forms.RadioButton
        Me.OptDegMiSe = New System.Windows.Forms.RadioButton
        Me.fraGDung = New System.Windows.Forms.GroupBox
        Me.OptGocdung = New System.Windows.Forms.RadioButton
        Me.fraStyle = New System.Windows.Forms.GroupBox
        Me.txtHesoK = New System.Windows.Forms.TextBox
        Me.OptInputStyle5 = New System.Windows.Forms.RadioButton
        Me.lblHeso = New System.Windows.Forms.Label
        Me.MainMenu1.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        CType(Me.BangDiemgoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bangdiemdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.BangXYH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.fraGDung.SuspendLayout()
        Me.fraStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptInputStyle1
        '
        Me.OptInputStyle1.AutoSize = True
        Me.OptInputStyle1.Checked = True
        Me.OptInputStyle1.Location = New System.Drawing.Point(8, 19)
        Me.OptInputStyle1.Name = "OptInputStyle1"
        Me.OptInputStyle1.Size = New System.Drawing.Size(166, 18)
        Me.OptInputStyle1.TabIndex = 2
        Me.OptInputStyle1.TabStop = True
        Me.OptInputStyle1.Text = "PT | SD | HA | VA | HT | PCODE"
        Me.ToolTip1.SetToolTip(Me.OptInputStyle1, "Tên điểm | Khoảng cách nghiêng | Góc ngang | Góc đứng | Cao gương | Mã điểm")
        Me.OptInputStyle1.UseVisualStyleBackColor = True
        '
        'OptGocthiendinh
        '
        Me.OptGocthiendinh.AutoSize = True
        Me.OptGocthiendinh.BackColor = System.Drawing.SystemColors.Control
        Me.OptGocthiendinh.Checked = True
        Me.OptGocthiendinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptGocthiendinh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptGocthiendinh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptGocthiendinh.Location = New System.Drawing.Point(6, 17)
        Me.OptGocthiendinh.Name = "OptGocthiendinh"
        Me.OptGocthiendinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptGocthiendinh.Size = New System.Drawing.Size(79, 18)
        Me.OptGocthiendinh.TabIndex = 9
        Me.OptGocthiendinh.TabStop = True
        Me.OptGocthiendinh.Text = "Góc T. đỉnh"
        Me.ToolTip1.SetToolTip(Me.OptGocthiendinh, "Góc thiên đỉnh")
        Me.OptGocthiendinh.UseVisualStyleBackColor = False
        '
        'OptInputStyle4
        '
        Me.OptInputStyle4.AutoSize = True
        Me.OptInputStyle4.Location = New System.Drawing.Point(8, 91)
        Me.OptInputStyle4.Name = "OptInputStyle4"
        Me.OptInputStyle4.Size = New System.Drawing.Size(123, 18)
        Me.OptInputStyle4.TabIndex = 5
        Me.OptInputStyle4.Text = "PT | HD | HA | PCODE"
        Me.ToolTip1.SetToolTip(Me.OptInputStyle4, "Tên điểm | Khoảng cách ngang | Góc ngang | Mã điểm")
        Me.OptInputStyle4.UseVisualStyleBackColor = True
        '
        'OptInputStyle3
        '
        Me.OptInputStyle3.AutoSize = True
        Me.OptInputStyle3.Location = New System.Drawing.Point(8, 67)
        Me.OptInputStyle3.Name = "OptInputStyle3"
        Me.OptInputStyle3.Size = New System.Drawing.Size(167, 18)
        Me.OptInputStyle3.TabIndex = 4
        Me.OptInputStyle3.Text = "PT | HD | HA | VD | HT | PCODE"
        Me.ToolTip1.SetToolTip(Me.OptInputStyle3, "Tên điểm | Khoảng cách ngang | Góc ngang | Chênh cao | Mã điểm")
        Me.OptInputStyle3.UseVisualStyleBackColor = True
        '
        'OptInputStyle2
        '
        Me.OptInputStyle2.AutoSize = True
        Me.OptInputStyle2.Location = New System.Drawing.Point(8, 43)
        Me.OptInputStyle2.Name = "OptInputStyle2"
        Me.OptInputStyle2.Size = New System.Drawing.Size(166, 18)
        Me.OptInputStyle2.TabIndex = 3
        Me.OptInputStyle2.Text = "PT | HD | HA | VA | HT | PCODE"
        Me.ToolTip1.SetToolTip(Me.OptInputStyle2, "Tên điểm | Khoảng cách ngang | Góc ngang | Góc đứng | Cao gương | Mã điểm")
        Me.OptInputStyle2.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaomoi, Me.mnuDocsolieugoc, Me.mnuDocsolieudo, Me.mnuGhisolieugocratep, Me.mnuGhisolieudoratep, Me.mnuTinhXYH, Me.mnuXuattepXYH, Me.mnuHienThi, Me.mnuTroGiup, Me.mnuThoat})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(938, 39)
        Me.MainMenu1.TabIndex = 27
        '
        'mnuTaomoi
        '
        Me.mnuTaomoi.Image = CType(resources.GetObject("mnuTaomoi.Image"), System.Drawing.Image)
        Me.mnuTaomoi.Name = "mnuTaomoi"
        Me.mnuTaomoi.Size = New System.Drawing.Size(65, 35)
        Me.mnuTaomoi.Text = "Tạo mới"
        Me.mnuTaomoi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuDocsolieugoc
        '
        Me.mnuDocsolieugoc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCoordStandard, Me.ToolStripSeparator1, Me.mnuTopconXYZCoord, Me.mnuTopconXYZMean, Me.mnuSokkiaXYZ})
        Me.mnuDocsolieugoc.Image = CType(resources.GetObject("mnuDocsolieugoc.Image"), System.Drawing.Image)
        Me.mnuDocsolieugoc.Name = "mnuDocsolieugoc"
        Me.mnuDocsolieugoc.Size = New System.Drawing.Size(101, 35)
        Me.mnuDocsolieugoc.Text = "Đọc tọa độ gốc"
        Me.mnuDocsolieugoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuCoordStandard
        '
        Me.mnuCoordStandard.Name = "mnuCoordStandard"
        Me.mnuCoordStandard.Size = New System.Drawing.Size(199, 22)
        Me.mnuCoordStandard.Text = "Định dạng chuẩn pxyzc"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'mnuTopconXYZCoord
        '
        Me.mnuTopconXYZCoord.Name = "mnuTopconXYZCoord"
        Me.mnuTopconXYZCoord.Size = New System.Drawing.Size(199, 22)
        Me.mnuTopconXYZCoord.Text = "Topcon xyz Coord"
        '
        'mnuTopconXYZMean
        '
        Me.mnuTopconXYZMean.Name = "mnuTopconXYZMean"
        Me.mnuTopconXYZMean.Size = New System.Drawing.Size(199, 22)
        Me.mnuTopconXYZMean.Text = "Topcon xyz Mean"
        '
        'mnuSokkiaXYZ
        '
        Me.mnuSokkiaXYZ.Name = "mnuSokkiaXYZ"
        Me.mnuSokkiaXYZ.Size = New System.Drawing.Size(199, 22)
        Me.mnuSokkiaXYZ.Text = "Sokkia xyz"
        '
        'mnuDocsolieudo
        '
        Me.mnuDocsolieudo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTheodolite, Me.mnuLeicaGSI, Me.mnuLeicaIDX, Me.ToolStripSeparator6, Me.mnuNikonRAW, Me.ToolStripSeparator7, Me.mnuTopconGT6, Me.mnuTopconTOP, Me.ToolStripSeparator8, Me.mnuSokkiaSDR, Me.ToolStripSeparator9, Me.mnuSouthGT6, Me.mnuSouthTOP, Me.ToolStripSeparator2, Me.RecentToolStripMenuItem})
        Me.mnuDocsolieudo.Image = CType(resources.GetObject("mnuDocsolieudo.Image"), System.Drawing.Image)
        Me.mnuDocsolieudo.Name = "mnuDocsolieudo"
        Me.mnuDocsolieudo.Size = New System.Drawing.Size(98, 35)
        Me.mnuDocsolieudo.Text = "Đọc số liệu đo"
        Me.mnuDocsolieudo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuTheodolite
        '
        Me.mnuTheodolite.Name = "mnuTheodolite"
        Me.mnuTheodolite.Size = New System.Drawing.Size(264, 22)
        Me.mnuTheodolite.Text = "Máy kinh vĩ ( hoặc sổ đo)"
        '
        'mnuLeicaGSI
        '
        Me.mnuLeicaGSI.Name = "mnuLeicaGSI"
        Me.mnuLeicaGSI.Size = New System.Drawing.Size(264, 22)
        Me.mnuLeicaGSI.Text = "Máy toàn đạc điện tử Leica (GSI)"
        '
        'mnuLeicaIDX
        '
        Me.mnuLeicaIDX.Name = "mnuLeicaIDX"
        Me.mnuLeicaIDX.Size = New System.Drawing.Size(264, 22)
        Me.mnuLeicaIDX.Text = "Máy toàn đạc điện tử Leica (IDX)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(261, 6)
        '
        'mnuNikonRAW
        '
        Me.mnuNikonRAW.Name = "mnuNikonRAW"
        Me.mnuNikonRAW.Size = New System.Drawing.Size(264, 22)
        Me.mnuNikonRAW.Text = "Máy toàn đạc điện tử Nikon (RAW)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(261, 6)
        '
        'mnuTopconGT6
        '
        Me.mnuTopconGT6.Name = "mnuTopconGT6"
        Me.mnuTopconGT6.Size = New System.Drawing.Size(264, 22)
        Me.mnuTopconGT6.Text = "Máy toàn đạc điện tử Topcon (GT6)"
        '
        'mnuTopconTOP
        '
        Me.mnuTopconTOP.Name = "mnuTopconTOP"
        Me.mnuTopconTOP.Size = New System.Drawing.Size(264, 22)
        Me.mnuTopconTOP.Text = "Máy toàn đạc điện tử Topcon (TOP)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(261, 6)
        '
        'mnuSokkiaSDR
        '
        Me.mnuSokkiaSDR.Name = "mnuSokkiaSDR"
        Me.mnuSokkiaSDR.Size = New System.Drawing.Size(264, 22)
        Me.mnuSokkiaSDR.Text = "Máy toàn đạc điện tử Sokkia (SDR)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(261, 6)
        '
        'mnuSouthGT6
        '
        Me.mnuSouthGT6.Name = "mnuSouthGT6"
        Me.mnuSouthGT6.Size = New System.Drawing.Size(264, 22)
        Me.mnuSouthGT6.Text = "Máy toàn đạc điện tử South (GT6)"
        '
        'mnuSouthTOP
        '
        Me.mnuSouthTOP.Name = "mnuSouthTOP"
        Me.mnuSouthTOP.Size = New System.Drawing.Size(264, 22)
        Me.mnuSouthTOP.Text = "Máy toàn đạc điện tử South (TOP)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(261, 6)
        '
        'RecentToolStripMenuItem
        '
        Me.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem"
        Me.RecentToolStripMenuItem.Size = New System.Drawing.Size(264, 22)
        Me.RecentToolStripMenuItem.Text = "Tệp đã mở"
        '
        'mnuGhisolieugocratep
        '
        Me.mnuGhisolieugocratep.Image = CType(resources.GetObject("mnuGhisolieugocratep.Image"), System.Drawing.Image)
        Me.mnuGhisolieugocratep.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.mnuGhisolieugocratep.Name = "mnuGhisolieugocratep"
        Me.mnuGhisolieugocratep.Size = New System.Drawing.Size(101, 35)
        Me.mnuGhisolieugocratep.Text = "Ghi số liệu gốc"
        Me.mnuGhisolieugocratep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuGhisolieudoratep
        '
        Me.mnuGhisolieudoratep.Image = CType(resources.GetObject("mnuGhisolieudoratep.Image"), System.Drawing.Image)
        Me.mnuGhisolieudoratep.Name = "mnuGhisolieudoratep"
        Me.mnuGhisolieudoratep.Size = New System.Drawing.Size(95, 35)
        Me.mnuGhisolieudoratep.Text = "Ghi số liệu đo"
        Me.mnuGhisolieudoratep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuTinhXYH
        '
        Me.mnuTinhXYH.Image = CType(resources.GetObject("mnuTinhXYH.Image"), System.Drawing.Image)
        Me.mnuTinhXYH.Name = "mnuTinhXYH"
        Me.mnuTinhXYH.Size = New System.Drawing.Size(69, 35)
        Me.mnuTinhXYH.Text = "Tính XYH"
        Me.mnuTinhXYH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuXuattepXYH
        '
        Me.mnuXuattepXYH.Image = CType(resources.GetObject("mnuXuattepXYH.Image"), System.Drawing.Image)
        Me.mnuXuattepXYH.Name = "mnuXuattepXYH"
        Me.mnuXuattepXYH.Size = New System.Drawing.Size(103, 35)
        Me.mnuXuattepXYH.Text = "Xuất ra tệp XYH"
        Me.mnuXuattepXYH.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuHienThi
        '
        Me.mnuHienThi.Image = CType(resources.GetObject("mnuHienThi.Image"), System.Drawing.Image)
        Me.mnuHienThi.Name = "mnuHienThi"
        Me.mnuHienThi.Size = New System.Drawing.Size(69, 35)
        Me.mnuHienThi.Text = "Rải điểm"
        Me.mnuHienThi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuTroGiup
        '
        Me.mnuTroGiup.Image = CType(resources.GetObject("mnuTroGiup.Image"), System.Drawing.Image)
        Me.mnuTroGiup.Name = "mnuTroGiup"
        Me.mnuTroGiup.Size = New System.Drawing.Size(65, 35)
        Me.mnuTroGiup.Text = "Trợ giúp"
        Me.mnuTroGiup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'mnuThoat
        '
        Me.mnuThoat.Image = CType(resources.GetObject("mnuThoat.Image"), System.Drawing.Image)
        Me.mnuThoat.Name = "mnuThoat"
        Me.mnuThoat.Size = New System.Drawing.Size(50, 35)
        Me.mnuThoat.Text = "Thoát"
        Me.mnuThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 618)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(938, 14)
        Me.ProgressBar1.TabIndex = 26
        Me.ProgressBar1.Visible = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Controls.Add(Me.TabPage3)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(236, 46)
        Me.SSTab1.Multiline = True
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(697, 541)
        Me.SSTab1.TabIndex = 29
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.splitContainer1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(689, 515)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Nhập tọa độ gốc và số liệu đo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.splitContainer1.Name = "splitContainer1"
        Me.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.splitContainer1.Panel1.Controls.Add(Me.BangDiemgoc)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.AutoScroll = True
        Me.splitContainer1.Panel2.Controls.Add(Me.Bangdiemdo)
        Me.splitContainer1.Size = New System.Drawing.Size(689, 515)
        Me.splitContainer1.SplitterDistance = 114
        Me.splitContainer1.TabIndex = 50
        '
        'BangDiemgoc
        '
        Me.BangDiemgoc.AllowDrop = True
        Me.BangDiemgoc.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangDiemgoc.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.BangDiemgoc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangDiemgoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.BangDiemgoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangDiemgoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangDiemgoc.DefaultCellStyle = DataGridViewCellStyle3
        Me.BangDiemgoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BangDiemgoc.Location = New System.Drawing.Point(0, 0)
        Me.BangDiemgoc.Name = "BangDiemgoc"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangDiemgoc.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.BangDiemgoc.RowHeadersWidth = 60
        Me.BangDiemgoc.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangDiemgoc.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.BangDiemgoc.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangDiemgoc.Size = New System.Drawing.Size(689, 114)
        Me.BangDiemgoc.TabIndex = 0
        Me.BangDiemgoc.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "#.###"
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "#.####"
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Bangdiemdo
        '
        Me.Bangdiemdo.AllowDrop = True
        Me.Bangdiemdo.AllowUserToOrderColumns = True
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bangdiemdo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.Bangdiemdo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bangdiemdo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.Bangdiemdo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bangdiemdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.Column6})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Bangdiemdo.DefaultCellStyle = DataGridViewCellStyle13
        Me.Bangdiemdo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Bangdiemdo.Location = New System.Drawing.Point(0, 0)
        Me.Bangdiemdo.Name = "Bangdiemdo"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bangdiemdo.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.Bangdiemdo.RowHeadersWidth = 60
        Me.Bangdiemdo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bangdiemdo.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.Bangdiemdo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bangdiemdo.Size = New System.Drawing.Size(689, 397)
        Me.Bangdiemdo.TabIndex = 1
        Me.Bangdiemdo.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle77.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle77
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle78
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle79
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.BangXYH)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(689, 515)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Tọa độ điểm tính"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'BangXYH
        '
        Me.BangXYH.AllowDrop = True
        Me.BangXYH.AllowUserToOrderColumns = True
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangXYH.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.BangXYH.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangXYH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.BangXYH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangXYH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangXYH.DefaultCellStyle = DataGridViewCellStyle18
        Me.BangXYH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BangXYH.Location = New System.Drawing.Point(0, 0)
        Me.BangXYH.Name = "BangXYH"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangXYH.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.BangXYH.RowHeadersWidth = 60
        Me.BangXYH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangXYH.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.BangXYH.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangXYH.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.BangXYH.Size = New System.Drawing.Size(689, 515)
        Me.BangXYH.TabIndex = 46
        Me.BangXYH.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn7.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "#.###"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "#.####"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn9.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btConvert)
        Me.TabPage3.Controls.Add(Me.cboFormat)
        Me.TabPage3.Controls.Add(Me.lbFormat)
        Me.TabPage3.Controls.Add(Me.btSave)
        Me.TabPage3.Controls.Add(Me.btOpen)
        Me.TabPage3.Controls.Add(Me.SplitContainer2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(689, 515)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Chuyển đổi"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btConvert
        '
        Me.btConvert.Image = CType(resources.GetObject("btConvert.Image"), System.Drawing.Image)
        Me.btConvert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btConvert.Location = New System.Drawing.Point(590, 482)
        Me.btConvert.Name = "btConvert"
        Me.btConvert.Size = New System.Drawing.Size(93, 26)
        Me.btConvert.TabIndex = 56
        Me.btConvert.Text = "Chuyển đổi"
        Me.btConvert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btConvert.UseVisualStyleBackColor = True
        '
        'cboFormat
        '
        Me.cboFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cboFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFormat.Items.AddRange(New Object() {"Topcon SSS", "Leica GSI 8"})
        Me.cboFormat.Location = New System.Drawing.Point(278, 485)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFormat.Size = New System.Drawing.Size(99, 22)
        Me.cboFormat.TabIndex = 54
        '
        'lbFormat
        '
        Me.lbFormat.AutoSize = True
        Me.lbFormat.BackColor = System.Drawing.SystemColors.Control
        Me.lbFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbFormat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbFormat.Location = New System.Drawing.Point(208, 488)
        Me.lbFormat.Name = "lbFormat"
        Me.lbFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbFormat.Size = New System.Drawing.Size(64, 15)
        Me.lbFormat.TabIndex = 55
        Me.lbFormat.Text = "Định dạng"
        '
        'btSave
        '
        Me.btSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSave.Location = New System.Drawing.Point(109, 481)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(93, 26)
        Me.btSave.TabIndex = 53
        Me.btSave.Text = "Lưu ra tệp"
        Me.btSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btSave.UseVisualStyleBackColor = True
        '
        'btOpen
        '
        Me.btOpen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOpen.Location = New System.Drawing.Point(11, 481)
        Me.btOpen.Name = "btOpen"
        Me.btOpen.Size = New System.Drawing.Size(92, 26)
        Me.btOpen.TabIndex = 52
        Me.btOpen.Text = "Mở từ tệp"
        Me.btOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btOpen.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel1.Controls.Add(Me.Grid1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.AutoScroll = True
        Me.SplitContainer2.Panel2.Controls.Add(Me.Grid2)
        Me.SplitContainer2.Size = New System.Drawing.Size(686, 475)
        Me.SplitContainer2.SplitterDistance = 104
        Me.SplitContainer2.TabIndex = 51
        '
        'Grid1
        '
        Me.Grid1.AllowDrop = True
        Me.Grid1.AllowUserToOrderColumns = True
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.Grid1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle25.NullValue = Nothing
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15})
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid1.DefaultCellStyle = DataGridViewCellStyle26
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Name = "Grid1"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.Grid1.RowHeadersWidth = 60
        Me.Grid1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid1.RowsDefaultCellStyle = DataGridViewCellStyle28
        Me.Grid1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid1.Size = New System.Drawing.Size(686, 104)
        Me.Grid1.TabIndex = 0
        Me.Grid1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        DataGridViewCellStyle29.NullValue = Nothing
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn12.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "#.###"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn13.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "#.####"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn14.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Grid2
        '
        Me.Grid2.AllowDrop = True
        Me.Grid2.AllowUserToOrderColumns = True
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle32
        Me.Grid2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.Grid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21})
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid2.DefaultCellStyle = DataGridViewCellStyle52
        Me.Grid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid2.Location = New System.Drawing.Point(0, 0)
        Me.Grid2.Name = "Grid2"
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid2.RowHeadersDefaultCellStyle = DataGridViewCellStyle50
        Me.Grid2.RowHeadersWidth = 60
        Me.Grid2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle68.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid2.RowsDefaultCellStyle = DataGridViewCellStyle68
        Me.Grid2.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Grid2.Size = New System.Drawing.Size(686, 367)
        Me.Grid2.TabIndex = 1
        Me.Grid2.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle89.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle89.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle89
        Me.DataGridViewTextBoxColumn17.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle90.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle90
        Me.DataGridViewTextBoxColumn18.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle91.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle91
        Me.DataGridViewTextBoxColumn19.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle92
        Me.DataGridViewTextBoxColumn20.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle93
        Me.DataGridViewTextBoxColumn21.HeaderText = "Column6"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.GroupBox4)
        Me.Frame5.Controls.Add(Me.GroupBox3)
        Me.Frame5.Controls.Add(Me.GroupBox2)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(10, 309)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(205, 250)
        Me.Frame5.TabIndex = 29
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Thông số hiển thị"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txtNamePoint)
        Me.GroupBox4.Controls.Add(Me.rdPointStype3)
        Me.GroupBox4.Controls.Add(Me.rdPointStype2)
        Me.GroupBox4.Controls.Add(Me.rdPointStype1)
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Controls.Add(Me.PictureBox3)
        Me.GroupBox4.Controls.Add(Me.PictureBox2)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(9, 17)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(179, 135)
        Me.GroupBox4.TabIndex = 45
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Hiện lớp và vị trí bắt điểm"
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
        Me.txtNamePoint.Text = "Diemdo"
        '
        'rdPointStype3
        '
        Me.rdPointStype3.AutoSize = True
        Me.rdPointStype3.Location = New System.Drawing.Point(9, 109)
        Me.rdPointStype3.Name = "rdPointStype3"
        Me.rdPointStype3.Size = New System.Drawing.Size(60, 19)
        Me.rdPointStype3.TabIndex = 18
        Me.rdPointStype3.TabStop = True
        Me.rdPointStype3.Text = "Kiểu 3"
        Me.rdPointStype3.UseVisualStyleBackColor = True
        '
        'rdPointStype2
        '
        Me.rdPointStype2.AutoSize = True
        Me.rdPointStype2.Location = New System.Drawing.Point(9, 81)
        Me.rdPointStype2.Name = "rdPointStype2"
        Me.rdPointStype2.Size = New System.Drawing.Size(60, 19)
        Me.rdPointStype2.TabIndex = 17
        Me.rdPointStype2.TabStop = True
        Me.rdPointStype2.Text = "Kiểu 2"
        Me.rdPointStype2.UseVisualStyleBackColor = True
        '
        'rdPointStype1
        '
        Me.rdPointStype1.AutoSize = True
        Me.rdPointStype1.Checked = True
        Me.rdPointStype1.Location = New System.Drawing.Point(9, 54)
        Me.rdPointStype1.Name = "rdPointStype1"
        Me.rdPointStype1.Size = New System.Drawing.Size(60, 19)
        Me.rdPointStype1.TabIndex = 16
        Me.rdPointStype1.TabStop = True
        Me.rdPointStype1.Text = "Kiểu 1"
        Me.rdPointStype1.UseVisualStyleBackColor = True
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtHformat)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtWidth)
        Me.GroupBox3.Controls.Add(Me.txtHeight)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 155)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(159, 89)
        Me.GroupBox3.TabIndex = 25
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Kích thước"
        '
        'txtHformat
        '
        Me.txtHformat.Location = New System.Drawing.Point(92, 64)
        Me.txtHformat.Name = "txtHformat"
        Me.txtHformat.Size = New System.Drawing.Size(41, 20)
        Me.txtHformat.TabIndex = 19
        Me.txtHformat.Text = "0.00"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 14)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Làm tròn Z(m)"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(92, 40)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(41, 20)
        Me.txtWidth.TabIndex = 18
        Me.txtWidth.Text = "1"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(92, 16)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(41, 20)
        Me.txtHeight.TabIndex = 17
        Me.txtHeight.Text = "1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 14)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Tỷ lệ rộng/cao"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 14)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Chiều cao chữ"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkNoiTramMay)
        Me.GroupBox2.Controls.Add(Me.ChkDiem)
        Me.GroupBox2.Controls.Add(Me.cboDocao)
        Me.GroupBox2.Controls.Add(Me.cboMadiem)
        Me.GroupBox2.Controls.Add(Me.CboTendiem)
        Me.GroupBox2.Controls.Add(Me.ChkDocao)
        Me.GroupBox2.Controls.Add(Me.ChkMadiem)
        Me.GroupBox2.Controls.Add(Me.ChkTendiem)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(159, 131)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Hiển thị lớp và vị trí bắt điểm"
        '
        'chkNoiTramMay
        '
        Me.chkNoiTramMay.AutoSize = True
        Me.chkNoiTramMay.Checked = True
        Me.chkNoiTramMay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoiTramMay.Location = New System.Drawing.Point(6, 108)
        Me.chkNoiTramMay.Name = "chkNoiTramMay"
        Me.chkNoiTramMay.Size = New System.Drawing.Size(113, 18)
        Me.chkNoiTramMay.TabIndex = 26
        Me.chkNoiTramMay.Text = "Nối điểm trạm máy"
        Me.chkNoiTramMay.UseVisualStyleBackColor = True
        '
        'ChkDiem
        '
        Me.ChkDiem.AutoSize = True
        Me.ChkDiem.Checked = True
        Me.ChkDiem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDiem.Location = New System.Drawing.Point(6, 87)
        Me.ChkDiem.Name = "ChkDiem"
        Me.ChkDiem.Size = New System.Drawing.Size(104, 18)
        Me.ChkDiem.TabIndex = 25
        Me.ChkDiem.Text = "Hiển thị lớp điểm"
        Me.ChkDiem.UseVisualStyleBackColor = True
        '
        'cboDocao
        '
        Me.cboDocao.FormattingEnabled = True
        Me.cboDocao.Items.AddRange(New Object() {"Dưới+Trái", "Dưới+Giữa", "Dưới+Phải", "Giữa+Trái", "Giữa+Giữa", "Giữa+Phải", "Trên+Trái", "Trên+Giữa", "Trên+Phải", "Dấu chấm", "Tách Z"})
        Me.cboDocao.Location = New System.Drawing.Point(75, 62)
        Me.cboDocao.Name = "cboDocao"
        Me.cboDocao.Size = New System.Drawing.Size(75, 22)
        Me.cboDocao.TabIndex = 16
        Me.cboDocao.Text = "Trên+Trái"
        '
        'cboMadiem
        '
        Me.cboMadiem.FormattingEnabled = True
        Me.cboMadiem.Items.AddRange(New Object() {"Dưới+Trái", "Dưới+Giữa", "Dưới+Phải", "Giữa+Trái", "Giữa+Giữa", "Giữa+Phải", "Trên+Trái", "Trên+Giữa", "Trên+Phải"})
        Me.cboMadiem.Location = New System.Drawing.Point(75, 39)
        Me.cboMadiem.Name = "cboMadiem"
        Me.cboMadiem.Size = New System.Drawing.Size(75, 22)
        Me.cboMadiem.TabIndex = 15
        Me.cboMadiem.Text = "Trên+Phải"
        '
        'CboTendiem
        '
        Me.CboTendiem.FormattingEnabled = True
        Me.CboTendiem.Items.AddRange(New Object() {"Dưới+Trái", "Dưới+Giữa", "Dưới+Phải", "Giữa+Trái", "Giữa+Giữa", "Giữa+Phải", "Trên+Trái", "Trên+Giữa", "Trên+Phải"})
        Me.CboTendiem.Location = New System.Drawing.Point(75, 16)
        Me.CboTendiem.Name = "CboTendiem"
        Me.CboTendiem.Size = New System.Drawing.Size(75, 22)
        Me.CboTendiem.TabIndex = 15
        Me.CboTendiem.Text = "Dưới+Trái"
        '
        'ChkDocao
        '
        Me.ChkDocao.AutoSize = True
        Me.ChkDocao.Checked = True
        Me.ChkDocao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDocao.Location = New System.Drawing.Point(6, 64)
        Me.ChkDocao.Name = "ChkDocao"
        Me.ChkDocao.Size = New System.Drawing.Size(61, 18)
        Me.ChkDocao.TabIndex = 24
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
        Me.ChkMadiem.Size = New System.Drawing.Size(65, 18)
        Me.ChkMadiem.TabIndex = 23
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
        Me.ChkTendiem.Size = New System.Drawing.Size(69, 18)
        Me.ChkTendiem.TabIndex = 22
        Me.ChkTendiem.Text = "Tên điểm"
        Me.ChkTendiem.UseVisualStyleBackColor = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.rdPointAttribute)
        Me.Frame2.Controls.Add(Me.rdPointSingle)
        Me.Frame2.Controls.Add(Me.Frame5)
        Me.Frame2.Controls.Add(Me.Frame1)
        Me.Frame2.Controls.Add(Me.fraStyle)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 44)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(224, 568)
        Me.Frame2.TabIndex = 28
        Me.Frame2.TabStop = False
        '
        'rdPointAttribute
        '
        Me.rdPointAttribute.AutoSize = True
        Me.rdPointAttribute.Checked = True
        Me.rdPointAttribute.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdPointAttribute.Location = New System.Drawing.Point(13, 284)
        Me.rdPointAttribute.Name = "rdPointAttribute"
        Me.rdPointAttribute.Size = New System.Drawing.Size(92, 19)
        Me.rdPointAttribute.TabIndex = 48
        Me.rdPointAttribute.TabStop = True
        Me.rdPointAttribute.Text = "Rải khối Attb"
        Me.rdPointAttribute.UseVisualStyleBackColor = True
        '
        'rdPointSingle
        '
        Me.rdPointSingle.AutoSize = True
        Me.rdPointSingle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdPointSingle.Location = New System.Drawing.Point(112, 286)
        Me.rdPointSingle.Name = "rdPointSingle"
        Me.rdPointSingle.Size = New System.Drawing.Size(103, 19)
        Me.rdPointSingle.TabIndex = 47
        Me.rdPointSingle.Text = "Rải lớp rời rạc"
        Me.rdPointSingle.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Controls.Add(Me.CboFormatAngle)
        Me.Frame1.Controls.Add(Me.GroupBox1)
        Me.Frame1.Controls.Add(Me.fraGDung)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 162)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(207, 118)
        Me.Frame1.TabIndex = 30
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Dạng hiển thị góc"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 14)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Định dạng góc"
        '
        'CboFormatAngle
        '
        Me.CboFormatAngle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboFormatAngle.FormattingEnabled = True
        Me.CboFormatAngle.Items.AddRange(New Object() {"ddd.ppgg"})
        Me.CboFormatAngle.Location = New System.Drawing.Point(101, 88)
        Me.CboFormatAngle.Name = "CboFormatAngle"
        Me.CboFormatAngle.Size = New System.Drawing.Size(95, 22)
        Me.CboFormatAngle.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.OptDeg)
        Me.GroupBox1.Controls.Add(Me.OptDegMiSe)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(101, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(100, 63)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Kiểu nhập góc"
        '
        'OptDeg
        '
        Me.OptDeg.AutoSize = True
        Me.OptDeg.BackColor = System.Drawing.SystemColors.Control
        Me.OptDeg.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptDeg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptDeg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptDeg.Location = New System.Drawing.Point(6, 39)
        Me.OptDeg.Name = "OptDeg"
        Me.OptDeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptDeg.Size = New System.Drawing.Size(90, 18)
        Me.OptDeg.TabIndex = 13
        Me.OptDeg.Text = "Độ thập phân"
        Me.OptDeg.UseVisualStyleBackColor = False
        '
        'OptDegMiSe
        '
        Me.OptDegMiSe.AutoSize = True
        Me.OptDegMiSe.BackColor = System.Drawing.SystemColors.Control
        Me.OptDegMiSe.Checked = True
        Me.OptDegMiSe.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptDegMiSe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptDegMiSe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptDegMiSe.Location = New System.Drawing.Point(6, 16)
        Me.OptDegMiSe.Name = "OptDegMiSe"
        Me.OptDegMiSe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptDegMiSe.Size = New System.Drawing.Size(86, 18)
        Me.OptDegMiSe.TabIndex = 12
        Me.OptDegMiSe.TabStop = True
        Me.OptDegMiSe.Text = "Độ phút giây"
        Me.OptDegMiSe.UseVisualStyleBackColor = False
        '
        'fraGDung
        '
        Me.fraGDung.BackColor = System.Drawing.SystemColors.Control
        Me.fraGDung.Controls.Add(Me.OptGocdung)
        Me.fraGDung.Controls.Add(Me.OptGocthiendinh)
        Me.fraGDung.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraGDung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGDung.Location = New System.Drawing.Point(5, 19)
        Me.fraGDung.Name = "fraGDung"
        Me.fraGDung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraGDung.Size = New System.Drawing.Size(96, 63)
        Me.fraGDung.TabIndex = 8
        Me.fraGDung.TabStop = False
        Me.fraGDung.Text = "Bàn độ đứng"
        '
        'OptGocdung
        '
        Me.OptGocdung.AutoSize = True
        Me.OptGocdung.BackColor = System.Drawing.SystemColors.Control
        Me.OptGocdung.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptGocdung.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptGocdung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptGocdung.Location = New System.Drawing.Point(8, 40)
        Me.OptGocdung.Name = "OptGocdung"
        Me.OptGocdung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptGocdung.Size = New System.Drawing.Size(73, 18)
        Me.OptGocdung.TabIndex = 10
        Me.OptGocdung.TabStop = True
        Me.OptGocdung.Text = "Góc đứng"
        Me.OptGocdung.UseVisualStyleBackColor = False
        '
        'fraStyle
        '
        Me.fraStyle.BackColor = System.Drawing.SystemColors.Control
        Me.fraStyle.Controls.Add(Me.txtHesoK)
        Me.fraStyle.Controls.Add(Me.OptInputStyle4)
        Me.fraStyle.Controls.Add(Me.OptInputStyle3)
        Me.fraStyle.Controls.Add(Me.OptInputStyle2)
        Me.fraStyle.Controls.Add(Me.OptInputStyle1)
        Me.fraStyle.Controls.Add(Me.OptInputStyle5)
        Me.fraStyle.Controls.Add(Me.lblHeso)
        Me.fraStyle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStyle.Location = New System.Drawing.Point(6, 12)
        Me.fraStyle.Name = "fraStyle"
        Me.fraStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStyle.Size = New System.Drawing.Size(209, 144)
        Me.fraStyle.TabIndex = 31
        Me.fraStyle.TabStop = False
        Me.fraStyle.Text = "Lựa chọn kiểu nhập số liệu đo"
        '
        'txtHesoK
        '
        Me.txtHesoK.AcceptsReturn = True
        Me.txtHesoK.BackColor = System.Drawing.SystemColors.Window
        Me.txtHesoK.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHesoK.Enabled = False
        Me.txtHesoK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHesoK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHesoK.Location = New System.Drawing.Point(137, 113)
        Me.txtHesoK.MaxLength = 0
        Me.txtHesoK.Name = "txtHesoK"
        Me.txtHesoK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHesoK.Size = New System.Drawing.Size(41, 20)
        Me.txtHesoK.TabIndex = 7
        Me.txtHesoK.Text = "100"
        '
        'OptInputStyle5
        '
        Me.OptInputStyle5.BackColor = System.Drawing.SystemColors.Control
        Me.OptInputStyle5.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptInputStyle5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptInputStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptInputStyle5.Location = New System.Drawing.Point(8, 115)
        Me.OptInputStyle5.Name = "OptInputStyle5"
        Me.OptInputStyle5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptInputStyle5.Size = New System.Drawing.Size(81, 17)
        Me.OptInputStyle5.TabIndex = 6
        Me.OptInputStyle5.Text = "Ba chỉ mia"
        Me.OptInputStyle5.UseVisualStyleBackColor = False
        '
        'lblHeso
        '
        Me.lblHeso.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeso.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeso.Enabled = False
        Me.lblHeso.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeso.Location = New System.Drawing.Point(90, 116)
        Me.lblHeso.Name = "lblHeso"
        Me.lblHeso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeso.Size = New System.Drawing.Size(50, 17)
        Me.lblHeso.TabIndex = 10
        Me.lblHeso.Text = "Hệ số K"
        '
        'frmChitiet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(938, 632)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 53)
        Me.Name = "frmChitiet"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CALVIMEX-XỬ LÝ SỐ LIỆU ĐO VẼ CHI TIẾT"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        Me.splitContainer1.ResumeLayout(False)
        CType(Me.BangDiemgoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bangdiemdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.BangXYH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraGDung.ResumeLayout(False)
        Me.fraGDung.PerformLayout()
        Me.fraStyle.ResumeLayout(False)
        Me.fraStyle.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
