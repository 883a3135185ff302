Partial Class frmBsmb
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBsmb))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtHo = New System.Windows.Forms.TextBox()
        Me.txtHm = New System.Windows.Forms.TextBox()
        Me.CmdNhapdocao = New System.Windows.Forms.Button()
        Me.txttenluoi = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.GrpHCC = New System.Windows.Forms.GroupBox()
        Me.GroupEllip = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.OptTungdiem = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.OptTrungbinh = New System.Windows.Forms.RadioButton()
        Me.GroupGauss = New System.Windows.Forms.GroupBox()
        Me.CboPhepchieu = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optEn = New System.Windows.Forms.RadioButton()
        Me.optVi = New System.Windows.Forms.RadioButton()
        Me.txtS = New System.Windows.Forms.TextBox()
        Me.txtse = New System.Windows.Forms.TextBox()
        Me.txtXY = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.BangNhapdocao = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BangNhapdiemgoc = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.BangNhappvigoc = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.BangNhapgocdo = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me.BangNhapcanhdo = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage()
        Me.lstTendiem = New System.Windows.Forms.ListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CboCapluoi = New System.Windows.Forms.ComboBox()
        Me.cmdKiemtraTuyen = New System.Windows.Forms.Button()
        Me.Bang3 = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tbToolBar = New System.Windows.Forms.ToolStrip()
        Me.tbNewFile = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenFile = New System.Windows.Forms.ToolStripSplitButton()
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSaveFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbKhephinh = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbStandard = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.txtma = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.txtmb = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.txtmsa = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.txtmsb = New System.Windows.Forms.ToolStripComboBox()
        Me.CboSSCanh = New System.Windows.Forms.ToolStripComboBox()
        Me.Frame1.SuspendLayout()
        Me.GrpHCC.SuspendLayout()
        Me.GroupEllip.SuspendLayout()
        Me.GroupGauss.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.BangNhapdocao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BangNhapdiemgoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage1.SuspendLayout()
        CType(Me.BangNhappvigoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage2.SuspendLayout()
        CType(Me.BangNhapgocdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage3.SuspendLayout()
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbToolBar.SuspendLayout()
        Me.tbStandard.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtHo
        '
        Me.txtHo.AcceptsReturn = True
        Me.txtHo.BackColor = System.Drawing.SystemColors.Window
        Me.txtHo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHo.Location = New System.Drawing.Point(82, 87)
        Me.txtHo.MaxLength = 0
        Me.txtHo.Name = "txtHo"
        Me.txtHo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHo.Size = New System.Drawing.Size(42, 20)
        Me.txtHo.TabIndex = 15
        Me.txtHo.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txtHo, "Nhập độ cao mặt chiếu (m)")
        '
        'txtHm
        '
        Me.txtHm.AcceptsReturn = True
        Me.txtHm.BackColor = System.Drawing.SystemColors.Window
        Me.txtHm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHm.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHm.Location = New System.Drawing.Point(82, 61)
        Me.txtHm.MaxLength = 0
        Me.txtHm.Name = "txtHm"
        Me.txtHm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHm.Size = New System.Drawing.Size(42, 20)
        Me.txtHm.TabIndex = 14
        Me.txtHm.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txtHm, "Nhập độ cao trung bình khu đo (m)")
        '
        'CmdNhapdocao
        '
        Me.CmdNhapdocao.BackColor = System.Drawing.SystemColors.Control
        Me.CmdNhapdocao.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdNhapdocao.Enabled = False
        Me.CmdNhapdocao.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNhapdocao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdNhapdocao.Image = CType(resources.GetObject("CmdNhapdocao.Image"), System.Drawing.Image)
        Me.CmdNhapdocao.Location = New System.Drawing.Point(82, 36)
        Me.CmdNhapdocao.Name = "CmdNhapdocao"
        Me.CmdNhapdocao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdNhapdocao.Size = New System.Drawing.Size(42, 21)
        Me.CmdNhapdocao.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.CmdNhapdocao, "Đọc độ cao từ tệp")
        Me.CmdNhapdocao.UseVisualStyleBackColor = False
        '
        'txttenluoi
        '
        Me.txttenluoi.AcceptsReturn = True
        Me.txttenluoi.BackColor = System.Drawing.SystemColors.Window
        Me.txttenluoi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txttenluoi.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttenluoi.ForeColor = System.Drawing.Color.Blue
        Me.txttenluoi.Location = New System.Drawing.Point(176, 72)
        Me.txttenluoi.MaxLength = 0
        Me.txttenluoi.Name = "txttenluoi"
        Me.txttenluoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txttenluoi.Size = New System.Drawing.Size(493, 29)
        Me.txttenluoi.TabIndex = 0
        Me.txttenluoi.Text = "Tên công trình"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 502)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(681, 14)
        Me.ProgressBar1.TabIndex = 33
        Me.ProgressBar1.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.GrpHCC)
        Me.Frame1.Controls.Add(Me.Check1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 69)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(161, 249)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Nhập thông số bình sai"
        '
        'GrpHCC
        '
        Me.GrpHCC.BackColor = System.Drawing.SystemColors.Control
        Me.GrpHCC.Controls.Add(Me.GroupEllip)
        Me.GrpHCC.Controls.Add(Me.GroupGauss)
        Me.GrpHCC.Enabled = False
        Me.GrpHCC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpHCC.Location = New System.Drawing.Point(7, 43)
        Me.GrpHCC.Name = "GrpHCC"
        Me.GrpHCC.Size = New System.Drawing.Size(145, 196)
        Me.GrpHCC.TabIndex = 47
        Me.GrpHCC.TabStop = False
        Me.GrpHCC.Text = "Hiệu chỉnh cạnh"
        '
        'GroupEllip
        '
        Me.GroupEllip.BackColor = System.Drawing.SystemColors.Control
        Me.GroupEllip.Controls.Add(Me.Label10)
        Me.GroupEllip.Controls.Add(Me.txtHo)
        Me.GroupEllip.Controls.Add(Me.OptTungdiem)
        Me.GroupEllip.Controls.Add(Me.Label9)
        Me.GroupEllip.Controls.Add(Me.OptTrungbinh)
        Me.GroupEllip.Controls.Add(Me.txtHm)
        Me.GroupEllip.Controls.Add(Me.CmdNhapdocao)
        Me.GroupEllip.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupEllip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupEllip.Location = New System.Drawing.Point(7, 19)
        Me.GroupEllip.Name = "GroupEllip"
        Me.GroupEllip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupEllip.Size = New System.Drawing.Size(130, 119)
        Me.GroupEllip.TabIndex = 9
        Me.GroupEllip.TabStop = False
        Me.GroupEllip.Text = "Từ mặt đất về Ellip"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(12, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(68, 14)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Nhập độ cao"
        '
        'OptTungdiem
        '
        Me.OptTungdiem.AutoSize = True
        Me.OptTungdiem.Location = New System.Drawing.Point(6, 37)
        Me.OptTungdiem.Name = "OptTungdiem"
        Me.OptTungdiem.Size = New System.Drawing.Size(75, 18)
        Me.OptTungdiem.TabIndex = 11
        Me.OptTungdiem.Text = "Từng điểm"
        Me.OptTungdiem.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(24, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(53, 14)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Mặt chiếu"
        '
        'OptTrungbinh
        '
        Me.OptTrungbinh.AutoSize = True
        Me.OptTrungbinh.Checked = True
        Me.OptTrungbinh.Location = New System.Drawing.Point(6, 62)
        Me.OptTrungbinh.Name = "OptTrungbinh"
        Me.OptTrungbinh.Size = New System.Drawing.Size(76, 18)
        Me.OptTrungbinh.TabIndex = 13
        Me.OptTrungbinh.TabStop = True
        Me.OptTrungbinh.Text = "Trung bình"
        Me.OptTrungbinh.UseVisualStyleBackColor = True
        '
        'GroupGauss
        '
        Me.GroupGauss.BackColor = System.Drawing.SystemColors.Control
        Me.GroupGauss.Controls.Add(Me.CboPhepchieu)
        Me.GroupGauss.Controls.Add(Me.Label8)
        Me.GroupGauss.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GroupGauss.Location = New System.Drawing.Point(7, 144)
        Me.GroupGauss.Name = "GroupGauss"
        Me.GroupGauss.Size = New System.Drawing.Size(130, 44)
        Me.GroupGauss.TabIndex = 16
        Me.GroupGauss.TabStop = False
        Me.GroupGauss.Text = "Từ Ellip về mặt phẳng"
        '
        'CboPhepchieu
        '
        Me.CboPhepchieu.BackColor = System.Drawing.SystemColors.Window
        Me.CboPhepchieu.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboPhepchieu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboPhepchieu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboPhepchieu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboPhepchieu.Items.AddRange(New Object() {"GAUSS", "UTM 3°", "UTM 6°"})
        Me.CboPhepchieu.Location = New System.Drawing.Point(65, 17)
        Me.CboPhepchieu.Name = "CboPhepchieu"
        Me.CboPhepchieu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboPhepchieu.Size = New System.Drawing.Size(63, 22)
        Me.CboPhepchieu.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(5, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(60, 14)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Phép chiếu"
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(7, 20)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(137, 17)
        Me.Check1.TabIndex = 48
        Me.Check1.Text = "Có hiệu chỉnh cạnh đo"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optEn)
        Me.GroupBox2.Controls.Add(Me.optVi)
        Me.GroupBox2.Controls.Add(Me.txtS)
        Me.GroupBox2.Controls.Add(Me.txtse)
        Me.GroupBox2.Controls.Add(Me.txtXY)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 323)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(161, 118)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Hiển thị kết quả"
        '
        'optEn
        '
        Me.optEn.AutoSize = True
        Me.optEn.Location = New System.Drawing.Point(82, 93)
        Me.optEn.Name = "optEn"
        Me.optEn.Size = New System.Drawing.Size(73, 18)
        Me.optEn.TabIndex = 37
        Me.optEn.TabStop = True
        Me.optEn.Text = "Tiếng Anh"
        Me.optEn.UseVisualStyleBackColor = True
        '
        'optVi
        '
        Me.optVi.AutoSize = True
        Me.optVi.Checked = True
        Me.optVi.Location = New System.Drawing.Point(7, 93)
        Me.optVi.Name = "optVi"
        Me.optVi.Size = New System.Drawing.Size(73, 18)
        Me.optVi.TabIndex = 36
        Me.optVi.TabStop = True
        Me.optVi.Text = "Tiếng Việt"
        Me.optVi.UseVisualStyleBackColor = True
        '
        'txtS
        '
        Me.txtS.AcceptsReturn = True
        Me.txtS.BackColor = System.Drawing.SystemColors.Window
        Me.txtS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtS.Location = New System.Drawing.Point(88, 69)
        Me.txtS.MaxLength = 0
        Me.txtS.Name = "txtS"
        Me.txtS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtS.Size = New System.Drawing.Size(45, 20)
        Me.txtS.TabIndex = 35
        Me.txtS.Text = "0.000"
        Me.txtS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtse
        '
        Me.txtse.AcceptsReturn = True
        Me.txtse.BackColor = System.Drawing.SystemColors.Window
        Me.txtse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtse.Location = New System.Drawing.Point(88, 45)
        Me.txtse.MaxLength = 0
        Me.txtse.Name = "txtse"
        Me.txtse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtse.Size = New System.Drawing.Size(45, 20)
        Me.txtse.TabIndex = 34
        Me.txtse.Text = "00.0"
        Me.txtse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXY
        '
        Me.txtXY.AcceptsReturn = True
        Me.txtXY.BackColor = System.Drawing.SystemColors.Window
        Me.txtXY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXY.Location = New System.Drawing.Point(88, 21)
        Me.txtXY.MaxLength = 0
        Me.txtXY.Name = "txtXY"
        Me.txtXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXY.Size = New System.Drawing.Size(45, 20)
        Me.txtXY.TabIndex = 33
        Me.txtXY.Text = "0.000"
        Me.txtXY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(13, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(63, 19)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Cạnh (m)"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(13, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(64, 19)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Góc ("")"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(63, 19)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Tọa độ (m)"
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(176, 105)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(500, 395)
        Me.SSTab1.TabIndex = 19
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage0.Controls.Add(Me.BangNhapdocao)
        Me._SSTab1_TabPage0.Controls.Add(Me.BangNhapdiemgoc)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(492, 369)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Nhập điểm gốc  "
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        'BangNhapdocao
        '
        Me.BangNhapdocao.AllowDrop = True
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BangNhapdocao.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.BangNhapdocao.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapdocao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.BangNhapdocao.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapdocao.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangNhapdocao.DefaultCellStyle = DataGridViewCellStyle2
        Me.BangNhapdocao.Location = New System.Drawing.Point(0, 186)
        Me.BangNhapdocao.Name = "BangNhapdocao"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapdocao.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.BangNhapdocao.RowHeadersWidth = 60
        Me.BangNhapdocao.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdocao.RowsDefaultCellStyle = DataGridViewCellStyle31
        Me.BangNhapdocao.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdocao.Size = New System.Drawing.Size(492, 181)
        Me.BangNhapdocao.TabIndex = 45
        Me.BangNhapdocao.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        Me.BangNhapdocao.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BangNhapdiemgoc
        '
        Me.BangNhapdiemgoc.AllowDrop = True
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BangNhapdiemgoc.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle32
        Me.BangNhapdiemgoc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle33.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle33.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle33.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle33.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapdiemgoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle33
        Me.BangNhapdiemgoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapdiemgoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangNhapdiemgoc.DefaultCellStyle = DataGridViewCellStyle4
        Me.BangNhapdiemgoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BangNhapdiemgoc.Location = New System.Drawing.Point(0, 0)
        Me.BangNhapdiemgoc.Name = "BangNhapdiemgoc"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapdiemgoc.RowHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.BangNhapdiemgoc.RowHeadersWidth = 60
        Me.BangNhapdiemgoc.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdiemgoc.RowsDefaultCellStyle = DataGridViewCellStyle35
        Me.BangNhapdiemgoc.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdiemgoc.Size = New System.Drawing.Size(492, 369)
        Me.BangNhapdiemgoc.TabIndex = 1
        Me.BangNhapdiemgoc.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage1.Controls.Add(Me.BangNhappvigoc)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(492, 369)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Nhập P.vị gốc   "
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        'BangNhappvigoc
        '
        Me.BangNhappvigoc.AllowDrop = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BangNhappvigoc.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.BangNhappvigoc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhappvigoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.BangNhappvigoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhappvigoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8})
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangNhappvigoc.DefaultCellStyle = DataGridViewCellStyle37
        Me.BangNhappvigoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BangNhappvigoc.Location = New System.Drawing.Point(0, 0)
        Me.BangNhappvigoc.Name = "BangNhappvigoc"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhappvigoc.RowHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.BangNhappvigoc.RowHeadersWidth = 60
        Me.BangNhappvigoc.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhappvigoc.RowsDefaultCellStyle = DataGridViewCellStyle36
        Me.BangNhappvigoc.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhappvigoc.Size = New System.Drawing.Size(492, 369)
        Me.BangNhappvigoc.TabIndex = 45
        Me.BangNhappvigoc.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage2.Controls.Add(Me.BangNhapgocdo)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(492, 369)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Nhập góc đo      "
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        'BangNhapgocdo
        '
        Me.BangNhapgocdo.AllowDrop = True
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BangNhapgocdo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.BangNhapgocdo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapgocdo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.BangNhapgocdo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapgocdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12})
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle40.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangNhapgocdo.DefaultCellStyle = DataGridViewCellStyle40
        Me.BangNhapgocdo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BangNhapgocdo.Location = New System.Drawing.Point(0, 0)
        Me.BangNhapgocdo.Name = "BangNhapgocdo"
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle41.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapgocdo.RowHeadersDefaultCellStyle = DataGridViewCellStyle41
        Me.BangNhapgocdo.RowHeadersWidth = 60
        Me.BangNhapgocdo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapgocdo.RowsDefaultCellStyle = DataGridViewCellStyle42
        Me.BangNhapgocdo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapgocdo.Size = New System.Drawing.Size(492, 369)
        Me.BangNhapgocdo.TabIndex = 45
        Me.BangNhapgocdo.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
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
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn11.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn12.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage3.Controls.Add(Me.BangNhapcanhdo)
        Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Size = New System.Drawing.Size(492, 369)
        Me._SSTab1_TabPage3.TabIndex = 3
        Me._SSTab1_TabPage3.Text = "Nhập cạnh đo   "
        Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
        '
        'BangNhapcanhdo
        '
        Me.BangNhapcanhdo.AllowDrop = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.BangNhapcanhdo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.BangNhapcanhdo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapcanhdo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.BangNhapcanhdo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapcanhdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15})
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BangNhapcanhdo.DefaultCellStyle = DataGridViewCellStyle18
        Me.BangNhapcanhdo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BangNhapcanhdo.Location = New System.Drawing.Point(0, 0)
        Me.BangNhapcanhdo.Name = "BangNhapcanhdo"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapcanhdo.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.BangNhapcanhdo.RowHeadersWidth = 60
        Me.BangNhapcanhdo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapcanhdo.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.BangNhapcanhdo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapcanhdo.Size = New System.Drawing.Size(492, 369)
        Me.BangNhapcanhdo.TabIndex = 45
        Me.BangNhapcanhdo.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn13.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn15.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage4
        '
        Me._SSTab1_TabPage4.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage4.Controls.Add(Me.lstTendiem)
        Me._SSTab1_TabPage4.Controls.Add(Me.GroupBox3)
        Me._SSTab1_TabPage4.Controls.Add(Me.cmdKiemtraTuyen)
        Me._SSTab1_TabPage4.Controls.Add(Me.Bang3)
        Me._SSTab1_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
        Me._SSTab1_TabPage4.Size = New System.Drawing.Size(492, 369)
        Me._SSTab1_TabPage4.TabIndex = 4
        Me._SSTab1_TabPage4.Text = "Kiểm tra tuyến"
        Me._SSTab1_TabPage4.UseVisualStyleBackColor = True
        '
        'lstTendiem
        '
        Me.lstTendiem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.lstTendiem.FormattingEnabled = True
        Me.lstTendiem.ItemHeight = 18
        Me.lstTendiem.Location = New System.Drawing.Point(3, 3)
        Me.lstTendiem.Name = "lstTendiem"
        Me.lstTendiem.Size = New System.Drawing.Size(95, 292)
        Me.lstTendiem.TabIndex = 50
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.CboCapluoi)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 296)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(95, 44)
        Me.GroupBox3.TabIndex = 51
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Cấp lưới"
        '
        'CboCapluoi
        '
        Me.CboCapluoi.BackColor = System.Drawing.SystemColors.Window
        Me.CboCapluoi.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboCapluoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboCapluoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboCapluoi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboCapluoi.Items.AddRange(New Object() {"Hạng IV", "Cấp 1", "Cấp 2", "Kinh vĩ"})
        Me.CboCapluoi.Location = New System.Drawing.Point(6, 16)
        Me.CboCapluoi.Name = "CboCapluoi"
        Me.CboCapluoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboCapluoi.Size = New System.Drawing.Size(83, 22)
        Me.CboCapluoi.TabIndex = 17
        '
        'cmdKiemtraTuyen
        '
        Me.cmdKiemtraTuyen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKiemtraTuyen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKiemtraTuyen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKiemtraTuyen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKiemtraTuyen.Location = New System.Drawing.Point(8, 341)
        Me.cmdKiemtraTuyen.Name = "cmdKiemtraTuyen"
        Me.cmdKiemtraTuyen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKiemtraTuyen.Size = New System.Drawing.Size(85, 26)
        Me.cmdKiemtraTuyen.TabIndex = 48
        Me.cmdKiemtraTuyen.Text = "Kiểm tra tuyến"
        Me.cmdKiemtraTuyen.UseVisualStyleBackColor = False
        '
        'Bang3
        '
        Me.Bang3.AllowDrop = True
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Bang3.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle22
        Me.Bang3.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.Bang3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17})
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Bang3.DefaultCellStyle = DataGridViewCellStyle26
        Me.Bang3.Location = New System.Drawing.Point(107, 3)
        Me.Bang3.Name = "Bang3"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang3.RowHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.Bang3.RowHeadersWidth = 60
        Me.Bang3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.RowsDefaultCellStyle = DataGridViewCellStyle29
        Me.Bang3.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang3.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.Size = New System.Drawing.Size(382, 364)
        Me.Bang3.TabIndex = 49
        Me.Bang3.TypeMode = CalviMex.Grid.TypeModeEnum.NextCol
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(45, 476)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(81, 25)
        Me.Command2.TabIndex = 54
        Me.Command2.Text = "T&hoát"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(45, 448)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(81, 25)
        Me.Command1.TabIndex = 53
        Me.Command1.Text = "Tính &bình sai"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle43
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle44
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle45
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tbToolBar
        '
        Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator3, Me.tbKhephinh, Me.tbHelp, Me.ToolStripSeparator4})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 0)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(681, 39)
        Me.tbToolBar.TabIndex = 55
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
        'tbKhephinh
        '
        Me.tbKhephinh.Image = CType(resources.GetObject("tbKhephinh.Image"), System.Drawing.Image)
        Me.tbKhephinh.Name = "tbKhephinh"
        Me.tbKhephinh.Size = New System.Drawing.Size(129, 39)
        Me.tbKhephinh.Text = "Kiểm tra khép hình"
        Me.tbKhephinh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'tbStandard
        '
        Me.tbStandard.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.txtma, Me.ToolStripLabel1, Me.txtmb, Me.ToolStripLabel2, Me.txtmsa, Me.ToolStripLabel5, Me.txtmsb, Me.CboSSCanh})
        Me.tbStandard.Location = New System.Drawing.Point(0, 39)
        Me.tbStandard.Name = "tbStandard"
        Me.tbStandard.Size = New System.Drawing.Size(681, 25)
        Me.tbStandard.TabIndex = 56
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(87, 22)
        Me.ToolStripLabel4.Text = "Sai số p.vị  ( "" )"
        '
        'txtma
        '
        Me.txtma.AutoSize = False
        Me.txtma.DropDownWidth = 30
        Me.txtma.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtma.Items.AddRange(New Object() {"0.01", "0.1", "1", "2", "3", "4", "5"})
        Me.txtma.Name = "txtma"
        Me.txtma.Size = New System.Drawing.Size(45, 23)
        Me.txtma.Text = "0.01"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripLabel1.Text = "Sai số góc ( "" )"
        '
        'txtmb
        '
        Me.txtmb.AutoSize = False
        Me.txtmb.DropDownWidth = 30
        Me.txtmb.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtmb.Items.AddRange(New Object() {"0.5", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.txtmb.Name = "txtmb"
        Me.txtmb.Size = New System.Drawing.Size(40, 23)
        Me.txtmb.Text = "5"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(122, 22)
        Me.ToolStripLabel2.Text = "Sai số cạnh a (mm)="
        '
        'txtmsa
        '
        Me.txtmsa.AutoSize = False
        Me.txtmsa.DropDownWidth = 30
        Me.txtmsa.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtmsa.Items.AddRange(New Object() {"0.5", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.txtmsa.Name = "txtmsa"
        Me.txtmsa.Size = New System.Drawing.Size(40, 23)
        Me.txtmsa.Text = "2"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripLabel5.Text = "b (mm)="
        '
        'txtmsb
        '
        Me.txtmsb.AutoSize = False
        Me.txtmsb.DropDownWidth = 30
        Me.txtmsb.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.txtmsb.Items.AddRange(New Object() {"0.5", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.txtmsb.Name = "txtmsb"
        Me.txtmsb.Size = New System.Drawing.Size(40, 23)
        Me.txtmsb.Text = "3"
        '
        'CboSSCanh
        '
        Me.CboSSCanh.AutoSize = False
        Me.CboSSCanh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSSCanh.DropDownWidth = 135
        Me.CboSSCanh.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.CboSSCanh.Items.AddRange(New Object() {"mD=+/-(a+b.ppm)", "mD=+/-sqr(a.a+b.b.ppm)"})
        Me.CboSSCanh.Name = "CboSSCanh"
        Me.CboSSCanh.Size = New System.Drawing.Size(130, 23)
        '
        'frmBsmb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(681, 516)
        Me.Controls.Add(Me.tbStandard)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.txttenluoi)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 29)
        Me.Name = "frmBsmb"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BÌNH SAI LƯỚI MẶT BẰNG"
        Me.TopMost = True
        Me.Frame1.ResumeLayout(False)
        Me.GrpHCC.ResumeLayout(False)
        Me.GroupEllip.ResumeLayout(False)
        Me.GroupEllip.PerformLayout()
        Me.GroupGauss.ResumeLayout(False)
        Me.GroupGauss.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        CType(Me.BangNhapdocao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BangNhapdiemgoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        CType(Me.BangNhappvigoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        CType(Me.BangNhapgocdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage3.ResumeLayout(False)
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.tbStandard.ResumeLayout(False)
        Me.tbStandard.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
