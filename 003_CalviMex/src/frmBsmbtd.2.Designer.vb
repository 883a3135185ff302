Partial Class frmBsmbtd
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBsmbtd))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtHo = New System.Windows.Forms.TextBox
        Me.txtHm = New System.Windows.Forms.TextBox
        Me.CmdNhapdocao = New System.Windows.Forms.Button
        Me.txttenluoi = New System.Windows.Forms.TextBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtS = New System.Windows.Forms.TextBox
        Me.txtse = New System.Windows.Forms.TextBox
        Me.txtXY = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fraNhapsaisodo = New System.Windows.Forms.GroupBox
        Me.txtma = New System.Windows.Forms.TextBox
        Me.CboSSCanh = New System.Windows.Forms.ComboBox
        Me.txtmsb = New System.Windows.Forms.TextBox
        Me.txtmsa = New System.Windows.Forms.TextBox
        Me.txtmb = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuthaotactep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnutaoluoimoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnunhaptutep = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnughisolieuratep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXuattoado = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuthoat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKiemTraLuoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKiemtrakhephinh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKiemTraTuyen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrogiup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHuongdan = New System.Windows.Forms.ToolStripMenuItem
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.BangNhapdiemgoc = New Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.BangNhappvigoc = New Grid
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me.Label6 = New System.Windows.Forms.Label
        Me.BangNhapgocdo = New Grid
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
        Me.BangNhapdocao = New Grid
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupEllip = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.OptTungdiem = New System.Windows.Forms.RadioButton
        Me.Label9 = New System.Windows.Forms.Label
        Me.OptTrungbinh = New System.Windows.Forms.RadioButton
        Me.GroupGauss = New System.Windows.Forms.GroupBox
        Me.CboPhepchieu = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.BangNhapcanhdo = New Grid
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CboCapluoi = New System.Windows.Forms.ComboBox
        Me.lstTendiem = New System.Windows.Forms.ListBox
        Me.cmdKiemtra = New System.Windows.Forms.Button
        Me.Bang3 = New Grid
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Frame1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraNhapsaisodo.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.BangNhapdiemgoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage1.SuspendLayout()
        CType(Me.BangNhappvigoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage2.SuspendLayout()
        CType(Me.BangNhapgocdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage3.SuspendLayout()
        CType(Me.BangNhapdocao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupEllip.SuspendLayout()
        Me.GroupGauss.SuspendLayout()
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.txttenluoi.Font = New System.Drawing.Font(".VnTime", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttenluoi.ForeColor = System.Drawing.Color.Blue
        Me.txttenluoi.Location = New System.Drawing.Point(174, 31)
        Me.txttenluoi.MaxLength = 0
        Me.txttenluoi.Name = "txttenluoi"
        Me.txttenluoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txttenluoi.Size = New System.Drawing.Size(425, 29)
        Me.txttenluoi.TabIndex = 0
        Me.txttenluoi.Text = "Tªn c«ng tr×nh"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 460)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(736, 17)
        Me.ProgressBar1.TabIndex = 32
        Me.ProgressBar1.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.GroupBox2)
        Me.Frame1.Controls.Add(Me.fraNhapsaisodo)
        Me.Frame1.Controls.Add(Me.Command2)
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(7, 26)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(161, 423)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Nhập thông số bình sai"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtS)
        Me.GroupBox2.Controls.Add(Me.txtse)
        Me.GroupBox2.Controls.Add(Me.txtXY)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(145, 97)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Định dạng hiển thị"
        '
        'txtS
        '
        Me.txtS.AcceptsReturn = True
        Me.txtS.BackColor = System.Drawing.SystemColors.Window
        Me.txtS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtS.Location = New System.Drawing.Point(92, 69)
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
        Me.txtse.Location = New System.Drawing.Point(92, 45)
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
        Me.txtXY.Location = New System.Drawing.Point(92, 21)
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
        Me.Label5.Location = New System.Drawing.Point(16, 72)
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
        Me.Label4.Location = New System.Drawing.Point(16, 46)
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
        Me.Label1.Location = New System.Drawing.Point(17, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(63, 19)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Tọa độ (m)"
        '
        'fraNhapsaisodo
        '
        Me.fraNhapsaisodo.BackColor = System.Drawing.SystemColors.Control
        Me.fraNhapsaisodo.Controls.Add(Me.txtma)
        Me.fraNhapsaisodo.Controls.Add(Me.CboSSCanh)
        Me.fraNhapsaisodo.Controls.Add(Me.txtmsb)
        Me.fraNhapsaisodo.Controls.Add(Me.txtmsa)
        Me.fraNhapsaisodo.Controls.Add(Me.txtmb)
        Me.fraNhapsaisodo.Controls.Add(Me.Label19)
        Me.fraNhapsaisodo.Controls.Add(Me.Label15)
        Me.fraNhapsaisodo.Controls.Add(Me.Label18)
        Me.fraNhapsaisodo.Controls.Add(Me.Label17)
        Me.fraNhapsaisodo.Controls.Add(Me.Label16)
        Me.fraNhapsaisodo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraNhapsaisodo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNhapsaisodo.Location = New System.Drawing.Point(8, 19)
        Me.fraNhapsaisodo.Name = "fraNhapsaisodo"
        Me.fraNhapsaisodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNhapsaisodo.Size = New System.Drawing.Size(145, 145)
        Me.fraNhapsaisodo.TabIndex = 2
        Me.fraNhapsaisodo.TabStop = False
        Me.fraNhapsaisodo.Text = "Nhập sai số  đo"
        '
        'txtma
        '
        Me.txtma.AcceptsReturn = True
        Me.txtma.BackColor = System.Drawing.SystemColors.Window
        Me.txtma.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtma.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtma.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtma.Location = New System.Drawing.Point(96, 16)
        Me.txtma.MaxLength = 0
        Me.txtma.Name = "txtma"
        Me.txtma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtma.Size = New System.Drawing.Size(41, 20)
        Me.txtma.TabIndex = 3
        '
        'CboSSCanh
        '
        Me.CboSSCanh.BackColor = System.Drawing.SystemColors.Window
        Me.CboSSCanh.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboSSCanh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSSCanh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboSSCanh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboSSCanh.Items.AddRange(New Object() {"mD=+/-(a+b.ppm)", "mD=+/-sqr(a.a+b.b.ppm)"})
        Me.CboSSCanh.Location = New System.Drawing.Point(8, 112)
        Me.CboSSCanh.Name = "CboSSCanh"
        Me.CboSSCanh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboSSCanh.Size = New System.Drawing.Size(129, 22)
        Me.CboSSCanh.TabIndex = 7
        '
        'txtmsb
        '
        Me.txtmsb.AcceptsReturn = True
        Me.txtmsb.BackColor = System.Drawing.SystemColors.Window
        Me.txtmsb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmsb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmsb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmsb.Location = New System.Drawing.Point(96, 88)
        Me.txtmsb.MaxLength = 0
        Me.txtmsb.Name = "txtmsb"
        Me.txtmsb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmsb.Size = New System.Drawing.Size(41, 20)
        Me.txtmsb.TabIndex = 6
        '
        'txtmsa
        '
        Me.txtmsa.AcceptsReturn = True
        Me.txtmsa.BackColor = System.Drawing.SystemColors.Window
        Me.txtmsa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmsa.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmsa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmsa.Location = New System.Drawing.Point(96, 64)
        Me.txtmsa.MaxLength = 0
        Me.txtmsa.Name = "txtmsa"
        Me.txtmsa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmsa.Size = New System.Drawing.Size(41, 20)
        Me.txtmsa.TabIndex = 5
        '
        'txtmb
        '
        Me.txtmb.AcceptsReturn = True
        Me.txtmb.BackColor = System.Drawing.SystemColors.Window
        Me.txtmb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmb.Location = New System.Drawing.Point(96, 40)
        Me.txtmb.MaxLength = 0
        Me.txtmb.Name = "txtmb"
        Me.txtmb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmb.Size = New System.Drawing.Size(41, 20)
        Me.txtmb.TabIndex = 4
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(16, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(81, 17)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Phương vị ( "" )"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(16, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(73, 17)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Góc   ( "" )"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(80, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(9, 17)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "b"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(80, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(9, 17)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "a"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(16, 77)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(65, 17)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Cạnh  (mm)"
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(40, 389)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(81, 25)
        Me.Command2.TabIndex = 31
        Me.Command2.Text = "T&hoát"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(40, 357)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(81, 25)
        Me.Command1.TabIndex = 9
        Me.Command1.Text = "Tính &bình sai"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotactep, Me.mnuKiemTraLuoi, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(736, 24)
        Me.MainMenu1.TabIndex = 34
        '
        'mnuthaotactep
        '
        Me.mnuthaotactep.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnutaoluoimoi, Me.mnunhaptutep, Me.ToolStripSeparator1, Me.mnughisolieuratep, Me.mnuXuattoado, Me.mnu0, Me.mnuthoat})
        Me.mnuthaotactep.Name = "mnuthaotactep"
        Me.mnuthaotactep.Size = New System.Drawing.Size(86, 20)
        Me.mnuthaotactep.Text = "&Thao tác tệp"
        '
        'mnutaoluoimoi
        '
        Me.mnutaoluoimoi.Name = "mnutaoluoimoi"
        Me.mnutaoluoimoi.Size = New System.Drawing.Size(170, 22)
        Me.mnutaoluoimoi.Text = "Tạo lưới mới"
        '
        'mnunhaptutep
        '
        Me.mnunhaptutep.Name = "mnunhaptutep"
        Me.mnunhaptutep.Size = New System.Drawing.Size(170, 22)
        Me.mnunhaptutep.Text = "Đọc số liệu từ tệp"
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
        'mnuXuattoado
        '
        Me.mnuXuattoado.Name = "mnuXuattoado"
        Me.mnuXuattoado.Size = New System.Drawing.Size(170, 22)
        Me.mnuXuattoado.Text = "Xuất tọa độ ra tệp"
        '
        'mnu0
        '
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(167, 6)
        '
        'mnuthoat
        '
        Me.mnuthoat.Name = "mnuthoat"
        Me.mnuthoat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuthoat.Size = New System.Drawing.Size(170, 22)
        Me.mnuthoat.Text = "&Thoát"
        '
        'mnuKiemTraLuoi
        '
        Me.mnuKiemTraLuoi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKiemtrakhephinh, Me.mnuKiemTraTuyen})
        Me.mnuKiemTraLuoi.Name = "mnuKiemTraLuoi"
        Me.mnuKiemTraLuoi.Size = New System.Drawing.Size(90, 20)
        Me.mnuKiemTraLuoi.Text = "&Kiểm tra lưới"
        '
        'mnuKiemtrakhephinh
        '
        Me.mnuKiemtrakhephinh.Name = "mnuKiemtrakhephinh"
        Me.mnuKiemtrakhephinh.Size = New System.Drawing.Size(182, 22)
        Me.mnuKiemtrakhephinh.Text = "Kiểm tra khép hình"
        '
        'mnuKiemTraTuyen
        '
        Me.mnuKiemTraTuyen.Name = "mnuKiemTraTuyen"
        Me.mnuKiemTraTuyen.Size = New System.Drawing.Size(182, 22)
        Me.mnuKiemTraTuyen.Text = "Kiểm tra khép tuyến"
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
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(174, 68)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(558, 385)
        Me.SSTab1.TabIndex = 35
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage0.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage0.Controls.Add(Me.BangNhapdiemgoc)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(550, 359)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Nhập điểm gốc  "
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 15)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "STT"
        '
        'BangNhapdiemgoc
        '
        Me.BangNhapdiemgoc.AllowDrop = True
        Me.BangNhapdiemgoc.AllowUserToOrderColumns = True
        Me.BangNhapdiemgoc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapdiemgoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.BangNhapdiemgoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapdiemgoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.BangNhapdiemgoc.Location = New System.Drawing.Point(4, 3)
        Me.BangNhapdiemgoc.Name = "BangNhapdiemgoc"
        Me.BangNhapdiemgoc.RowHeadersWidth = 60
        Me.BangNhapdiemgoc.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdiemgoc.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.BangNhapdiemgoc.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdiemgoc.Size = New System.Drawing.Size(523, 353)
        Me.BangNhapdiemgoc.TabIndex = 1
        Me.BangNhapdiemgoc.TypeMode = Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage1.Controls.Add(Me.Label3)
        Me._SSTab1_TabPage1.Controls.Add(Me.BangNhappvigoc)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(550, 359)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Nhập P.vị gốc   "
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(27, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 15)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "STT"
        '
        'BangNhappvigoc
        '
        Me.BangNhappvigoc.AllowDrop = True
        Me.BangNhappvigoc.AllowUserToOrderColumns = True
        Me.BangNhappvigoc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhappvigoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.BangNhappvigoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhappvigoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn5})
        Me.BangNhappvigoc.Location = New System.Drawing.Point(4, 3)
        Me.BangNhappvigoc.Name = "BangNhappvigoc"
        Me.BangNhappvigoc.RowHeadersWidth = 60
        Me.BangNhappvigoc.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhappvigoc.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.BangNhappvigoc.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhappvigoc.Size = New System.Drawing.Size(523, 353)
        Me.BangNhappvigoc.TabIndex = 45
        Me.BangNhappvigoc.TypeMode = Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage2.Controls.Add(Me.Label6)
        Me._SSTab1_TabPage2.Controls.Add(Me.BangNhapgocdo)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(550, 359)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Nhập góc đo      "
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(27, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 15)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "STT"
        '
        'BangNhapgocdo
        '
        Me.BangNhapgocdo.AllowDrop = True
        Me.BangNhapgocdo.AllowUserToOrderColumns = True
        Me.BangNhapgocdo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapgocdo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.BangNhapgocdo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapgocdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.Column4})
        Me.BangNhapgocdo.Location = New System.Drawing.Point(4, 3)
        Me.BangNhapgocdo.Name = "BangNhapgocdo"
        Me.BangNhapgocdo.RowHeadersWidth = 60
        Me.BangNhapgocdo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapgocdo.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.BangNhapgocdo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapgocdo.Size = New System.Drawing.Size(523, 353)
        Me.BangNhapgocdo.TabIndex = 45
        Me.BangNhapgocdo.TypeMode = Grid.TypeModeEnum.NextRow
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
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage3.Controls.Add(Me.BangNhapdocao)
        Me._SSTab1_TabPage3.Controls.Add(Me.GroupBox1)
        Me._SSTab1_TabPage3.Controls.Add(Me.Check1)
        Me._SSTab1_TabPage3.Controls.Add(Me.Label7)
        Me._SSTab1_TabPage3.Controls.Add(Me.BangNhapcanhdo)
        Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Size = New System.Drawing.Size(550, 359)
        Me._SSTab1_TabPage3.TabIndex = 3
        Me._SSTab1_TabPage3.Text = "Nhập cạnh đo   "
        Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
        '
        'BangNhapdocao
        '
        Me.BangNhapdocao.AllowDrop = True
        Me.BangNhapdocao.AllowUserToOrderColumns = True
        Me.BangNhapdocao.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapdocao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.BangNhapdocao.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapdocao.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13})
        Me.BangNhapdocao.Location = New System.Drawing.Point(395, 232)
        Me.BangNhapdocao.Name = "BangNhapdocao"
        Me.BangNhapdocao.RowHeadersWidth = 60
        Me.BangNhapdocao.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdocao.RowsDefaultCellStyle = DataGridViewCellStyle16
        Me.BangNhapdocao.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapdocao.Size = New System.Drawing.Size(148, 111)
        Me.BangNhapdocao.TabIndex = 49
        Me.BangNhapdocao.TypeMode = Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn13.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.GroupEllip)
        Me.GroupBox1.Controls.Add(Me.GroupGauss)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(395, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 196)
        Me.GroupBox1.TabIndex = 47
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thông số hiệu chỉnh cạnh"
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
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(12, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(76, 19)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Nhập độ cao"
        '
        'OptTungdiem
        '
        Me.OptTungdiem.AutoSize = True
        Me.OptTungdiem.Checked = True
        Me.OptTungdiem.Location = New System.Drawing.Point(6, 37)
        Me.OptTungdiem.Name = "OptTungdiem"
        Me.OptTungdiem.Size = New System.Drawing.Size(75, 18)
        Me.OptTungdiem.TabIndex = 11
        Me.OptTungdiem.TabStop = True
        Me.OptTungdiem.Text = "Từng điểm"
        Me.OptTungdiem.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(24, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(67, 17)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "Mặt chiếu"
        '
        'OptTrungbinh
        '
        Me.OptTrungbinh.AutoSize = True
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
        Me.CboPhepchieu.Items.AddRange(New Object() {"GAUSS", "UTM 3*", "UTM 6*"})
        Me.CboPhepchieu.Location = New System.Drawing.Point(65, 17)
        Me.CboPhepchieu.Name = "CboPhepchieu"
        Me.CboPhepchieu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboPhepchieu.Size = New System.Drawing.Size(63, 22)
        Me.CboPhepchieu.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(5, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(64, 19)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Phép chiếu"
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(395, 8)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(137, 17)
        Me.Check1.TabIndex = 48
        Me.Check1.Text = "Có hiệu chỉnh cạnh đo"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(27, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 15)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "STT"
        '
        'BangNhapcanhdo
        '
        Me.BangNhapcanhdo.AllowDrop = True
        Me.BangNhapcanhdo.AllowUserToOrderColumns = True
        Me.BangNhapcanhdo.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangNhapcanhdo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.BangNhapcanhdo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangNhapcanhdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11})
        Me.BangNhapcanhdo.Location = New System.Drawing.Point(4, 3)
        Me.BangNhapcanhdo.Name = "BangNhapcanhdo"
        Me.BangNhapcanhdo.RowHeadersWidth = 60
        Me.BangNhapcanhdo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapcanhdo.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.BangNhapcanhdo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangNhapcanhdo.Size = New System.Drawing.Size(385, 353)
        Me.BangNhapcanhdo.TabIndex = 45
        Me.BangNhapcanhdo.TypeMode = Grid.TypeModeEnum.NextRow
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
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn11.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage4
        '
        Me._SSTab1_TabPage4.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage4.Controls.Add(Me.GroupBox3)
        Me._SSTab1_TabPage4.Controls.Add(Me.lstTendiem)
        Me._SSTab1_TabPage4.Controls.Add(Me.cmdKiemtra)
        Me._SSTab1_TabPage4.Controls.Add(Me.Bang3)
        Me._SSTab1_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
        Me._SSTab1_TabPage4.Size = New System.Drawing.Size(550, 359)
        Me._SSTab1_TabPage4.TabIndex = 4
        Me._SSTab1_TabPage4.Text = "Kiểm tra tuyến"
        Me._SSTab1_TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.CboCapluoi)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 229)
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
        'lstTendiem
        '
        Me.lstTendiem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.lstTendiem.FormattingEnabled = True
        Me.lstTendiem.ItemHeight = 18
        Me.lstTendiem.Location = New System.Drawing.Point(3, 3)
        Me.lstTendiem.Name = "lstTendiem"
        Me.lstTendiem.Size = New System.Drawing.Size(95, 220)
        Me.lstTendiem.TabIndex = 50
        '
        'cmdKiemtra
        '
        Me.cmdKiemtra.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKiemtra.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKiemtra.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKiemtra.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKiemtra.Location = New System.Drawing.Point(10, 288)
        Me.cmdKiemtra.Name = "cmdKiemtra"
        Me.cmdKiemtra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKiemtra.Size = New System.Drawing.Size(85, 26)
        Me.cmdKiemtra.TabIndex = 48
        Me.cmdKiemtra.Text = "Kiểm tra tuyến"
        Me.cmdKiemtra.UseVisualStyleBackColor = False
        '
        'Bang3
        '
        Me.Bang3.AllowDrop = True
        Me.Bang3.AllowUserToOrderColumns = True
        Me.Bang3.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.Bang3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.Bang3.Location = New System.Drawing.Point(107, 3)
        Me.Bang3.Name = "Bang3"
        Me.Bang3.RowHeadersWidth = 60
        Me.Bang3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.Bang3.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang3.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.Size = New System.Drawing.Size(426, 313)
        Me.Bang3.TabIndex = 49
        Me.Bang3.TypeMode = Grid.TypeModeEnum.NextCol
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
        'frmBsmbtd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(736, 477)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.txttenluoi)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 29)
        Me.MaximizeBox = False
        Me.Name = "frmBsmbtd"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chương trình bình sai lưới mặt bằng tự do"
        Me.Frame1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraNhapsaisodo.ResumeLayout(False)
        Me.fraNhapsaisodo.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        CType(Me.BangNhapdiemgoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        CType(Me.BangNhappvigoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage2.PerformLayout()
        CType(Me.BangNhapgocdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me._SSTab1_TabPage3.PerformLayout()
        CType(Me.BangNhapdocao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupEllip.ResumeLayout(False)
        Me.GroupEllip.PerformLayout()
        Me.GroupGauss.ResumeLayout(False)
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
