<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTIN
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTIN))
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtRmax = New System.Windows.Forms.TextBox()
        Me.txtRmin = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CmdDgDactrung = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CmdLothung = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.CmdDgBao = New System.Windows.Forms.Button()
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btChonLop = New System.Windows.Forms.Button()
        Me.CmdThoat = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuthaotac = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutaoluoimoi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDocsolieu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLuusolieu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuthoat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrogiup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHuongdan = New System.Windows.Forms.ToolStripMenuItem()
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lbThongbao = New System.Windows.Forms.Label()
        Me.OptVetamgiac = New System.Windows.Forms.RadioButton()
        Me.OptVecanh = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSmin = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkCongthem = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CmdDocXYH = New System.Windows.Forms.Button()
        Me.cboKieuDT = New System.Windows.Forms.ComboBox()
        Me.cboLop = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btMakeTriangle = New System.Windows.Forms.Button()
        Me.txtTenTIN = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Label20)
        Me.Frame1.Controls.Add(Me.GroupBox3)
        Me.Frame1.Controls.Add(Me.CmdDgDactrung)
        Me.Frame1.Controls.Add(Me.Label21)
        Me.Frame1.Controls.Add(Me.CmdLothung)
        Me.Frame1.Controls.Add(Me.Label22)
        Me.Frame1.Controls.Add(Me.CmdDgBao)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(168, 30)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(354, 108)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Giới hạn tạo lưới tam giác"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(231, 78)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(117, 14)
        Me.Label20.TabIndex = 53
        Me.Label20.Text = "Chọn đường đặc trưng"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtRmax)
        Me.GroupBox3.Controls.Add(Me.txtRmin)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(168, 76)
        Me.GroupBox3.TabIndex = 34
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Bán kính nội suy"
        '
        'txtRmax
        '
        Me.txtRmax.AcceptsReturn = True
        Me.txtRmax.BackColor = System.Drawing.SystemColors.Window
        Me.txtRmax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRmax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRmax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRmax.Location = New System.Drawing.Point(95, 45)
        Me.txtRmax.MaxLength = 0
        Me.txtRmax.Name = "txtRmax"
        Me.txtRmax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRmax.Size = New System.Drawing.Size(40, 20)
        Me.txtRmax.TabIndex = 33
        Me.txtRmax.Text = "100"
        Me.ToolTip1.SetToolTip(Me.txtRmax, "Loại tam giác có cạnh lớn hơn")
        '
        'txtRmin
        '
        Me.txtRmin.AcceptsReturn = True
        Me.txtRmin.BackColor = System.Drawing.SystemColors.Window
        Me.txtRmin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRmin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRmin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRmin.Location = New System.Drawing.Point(95, 20)
        Me.txtRmin.MaxLength = 0
        Me.txtRmin.Name = "txtRmin"
        Me.txtRmin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRmin.Size = New System.Drawing.Size(40, 20)
        Me.txtRmin.TabIndex = 32
        Me.txtRmin.Text = "0.020"
        Me.ToolTip1.SetToolTip(Me.txtRmin, "Loại tam giác có cạnh nhỏ hơn")
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(6, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(156, 17)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Không lớn hơn                    (m)"
        Me.ToolTip1.SetToolTip(Me.Label15, "Loại tam giác có cạnh lớn hơn")
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(6, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(156, 17)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Không nhỏ hơn                   (m)"
        Me.ToolTip1.SetToolTip(Me.Label14, "Loại điểm có khoảng cách nhỏ hơn")
        '
        'CmdDgDactrung
        '
        Me.CmdDgDactrung.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDgDactrung.BackgroundImage = CType(resources.GetObject("CmdDgDactrung.BackgroundImage"), System.Drawing.Image)
        Me.CmdDgDactrung.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CmdDgDactrung.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdDgDactrung.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDgDactrung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDgDactrung.Location = New System.Drawing.Point(204, 74)
        Me.CmdDgDactrung.Name = "CmdDgDactrung"
        Me.CmdDgDactrung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdDgDactrung.Size = New System.Drawing.Size(25, 21)
        Me.CmdDgDactrung.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.CmdDgDactrung, "Chỉ trên bản vẽ")
        Me.CmdDgDactrung.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(231, 52)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(93, 14)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "Chọn mới lỗ thủng"
        '
        'CmdLothung
        '
        Me.CmdLothung.BackColor = System.Drawing.SystemColors.Control
        Me.CmdLothung.BackgroundImage = CType(resources.GetObject("CmdLothung.BackgroundImage"), System.Drawing.Image)
        Me.CmdLothung.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CmdLothung.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdLothung.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdLothung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdLothung.Location = New System.Drawing.Point(204, 48)
        Me.CmdLothung.Name = "CmdLothung"
        Me.CmdLothung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdLothung.Size = New System.Drawing.Size(25, 21)
        Me.CmdLothung.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.CmdLothung, "Chỉ trên bản vẽ")
        Me.CmdLothung.UseVisualStyleBackColor = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(231, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 14)
        Me.Label22.TabIndex = 48
        Me.Label22.Text = "Chọn đường bao"
        '
        'CmdDgBao
        '
        Me.CmdDgBao.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDgBao.BackgroundImage = CType(resources.GetObject("CmdDgBao.BackgroundImage"), System.Drawing.Image)
        Me.CmdDgBao.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CmdDgBao.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdDgBao.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDgBao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDgBao.Location = New System.Drawing.Point(204, 21)
        Me.CmdDgBao.Name = "CmdDgBao"
        Me.CmdDgBao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdDgBao.Size = New System.Drawing.Size(25, 21)
        Me.CmdDgBao.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.CmdDgBao, "Chỉ trên bản vẽ")
        Me.CmdDgBao.UseVisualStyleBackColor = False
        '
        'btChonLop
        '
        Me.btChonLop.BackColor = System.Drawing.SystemColors.Control
        Me.btChonLop.BackgroundImage = CType(resources.GetObject("btChonLop.BackgroundImage"), System.Drawing.Image)
        Me.btChonLop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btChonLop.Cursor = System.Windows.Forms.Cursors.Default
        Me.btChonLop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btChonLop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btChonLop.Location = New System.Drawing.Point(122, 34)
        Me.btChonLop.Name = "btChonLop"
        Me.btChonLop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btChonLop.Size = New System.Drawing.Size(25, 24)
        Me.btChonLop.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.btChonLop, "Chỉ đối tượng cần lấy lớp trên bản vẽ")
        Me.btChonLop.UseVisualStyleBackColor = False
        '
        'CmdThoat
        '
        Me.CmdThoat.BackColor = System.Drawing.SystemColors.Control
        Me.CmdThoat.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdThoat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdThoat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdThoat.Location = New System.Drawing.Point(28, 396)
        Me.CmdThoat.Name = "CmdThoat"
        Me.CmdThoat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdThoat.Size = New System.Drawing.Size(100, 23)
        Me.CmdThoat.TabIndex = 47
        Me.CmdThoat.Text = "Thoát"
        Me.CmdThoat.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotac, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(572, 24)
        Me.MainMenu1.TabIndex = 44
        '
        'mnuthaotac
        '
        Me.mnuthaotac.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnutaoluoimoi, Me.mnuDocsolieu, Me.mnuTep1, Me.mnuLuusolieu, Me.mnuTep2, Me.mnuthoat})
        Me.mnuthaotac.Name = "mnuthaotac"
        Me.mnuthaotac.Size = New System.Drawing.Size(85, 20)
        Me.mnuthaotac.Text = "&Thao tác tệp"
        '
        'mnutaoluoimoi
        '
        Me.mnutaoluoimoi.Name = "mnutaoluoimoi"
        Me.mnutaoluoimoi.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnutaoluoimoi.Size = New System.Drawing.Size(166, 22)
        Me.mnutaoluoimoi.Text = "Tạo mới"
        '
        'mnuDocsolieu
        '
        Me.mnuDocsolieu.Name = "mnuDocsolieu"
        Me.mnuDocsolieu.Size = New System.Drawing.Size(166, 22)
        Me.mnuDocsolieu.Text = "Đọc số liệu từ tệp"
        '
        'mnuTep1
        '
        Me.mnuTep1.Name = "mnuTep1"
        Me.mnuTep1.Size = New System.Drawing.Size(163, 6)
        '
        'mnuLuusolieu
        '
        Me.mnuLuusolieu.Name = "mnuLuusolieu"
        Me.mnuLuusolieu.Size = New System.Drawing.Size(166, 22)
        Me.mnuLuusolieu.Text = "Lưu số liệu ra tệp"
        '
        'mnuTep2
        '
        Me.mnuTep2.Name = "mnuTep2"
        Me.mnuTep2.Size = New System.Drawing.Size(163, 6)
        '
        'mnuthoat
        '
        Me.mnuthoat.Name = "mnuthoat"
        Me.mnuthoat.Size = New System.Drawing.Size(166, 22)
        Me.mnuthoat.Text = "Thoát"
        '
        'mnuTrogiup
        '
        Me.mnuTrogiup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHuongdan})
        Me.mnuTrogiup.Name = "mnuTrogiup"
        Me.mnuTrogiup.Size = New System.Drawing.Size(64, 20)
        Me.mnuTrogiup.Text = "Trợ giúp"
        '
        'mnuHuongdan
        '
        Me.mnuHuongdan.Name = "mnuHuongdan"
        Me.mnuHuongdan.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHuongdan.Size = New System.Drawing.Size(199, 22)
        Me.mnuHuongdan.Text = "Hướng dẫn sử dụng"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 428)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(572, 15)
        Me.ProgressBar1.TabIndex = 46
        Me.ProgressBar1.Visible = False
        '
        'lbThongbao
        '
        Me.lbThongbao.BackColor = System.Drawing.SystemColors.Control
        Me.lbThongbao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbThongbao.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbThongbao.ForeColor = System.Drawing.Color.Blue
        Me.lbThongbao.Location = New System.Drawing.Point(211, 407)
        Me.lbThongbao.Name = "lbThongbao"
        Me.lbThongbao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbThongbao.Size = New System.Drawing.Size(279, 18)
        Me.lbThongbao.TabIndex = 48
        Me.lbThongbao.Text = "Chương trình đang hoàn thiện"
        '
        'OptVetamgiac
        '
        Me.OptVetamgiac.AutoSize = True
        Me.OptVetamgiac.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptVetamgiac.Location = New System.Drawing.Point(17, 247)
        Me.OptVetamgiac.Name = "OptVetamgiac"
        Me.OptVetamgiac.Size = New System.Drawing.Size(82, 18)
        Me.OptVetamgiac.TabIndex = 50
        Me.OptVetamgiac.Text = "Vẽ tam giác"
        Me.OptVetamgiac.UseVisualStyleBackColor = True
        '
        'OptVecanh
        '
        Me.OptVecanh.AutoSize = True
        Me.OptVecanh.Checked = True
        Me.OptVecanh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptVecanh.Location = New System.Drawing.Point(17, 222)
        Me.OptVecanh.Name = "OptVecanh"
        Me.OptVecanh.Size = New System.Drawing.Size(66, 18)
        Me.OptVecanh.TabIndex = 49
        Me.OptVecanh.TabStop = True
        Me.OptVecanh.Text = "Vẽ cạnh"
        Me.OptVecanh.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btChonLop)
        Me.GroupBox1.Controls.Add(Me.txtSmin)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ChkCongthem)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.CmdDocXYH)
        Me.GroupBox1.Controls.Add(Me.cboKieuDT)
        Me.GroupBox1.Controls.Add(Me.cboLop)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(10, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(152, 183)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Lọc dữ liệu từ bản vẽ"
        '
        'txtSmin
        '
        Me.txtSmin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSmin.Location = New System.Drawing.Point(84, 126)
        Me.txtSmin.Name = "txtSmin"
        Me.txtSmin.Size = New System.Drawing.Size(27, 20)
        Me.txtSmin.TabIndex = 22
        Me.txtSmin.Text = "5"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(110, 131)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(24, 19)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "(m)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 14)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "K/C lấy điểm >"
        '
        'ChkCongthem
        '
        Me.ChkCongthem.AutoSize = True
        Me.ChkCongthem.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkCongthem.Location = New System.Drawing.Point(7, 106)
        Me.ChkCongthem.Name = "ChkCongthem"
        Me.ChkCongthem.Size = New System.Drawing.Size(102, 18)
        Me.ChkCongthem.TabIndex = 20
        Me.ChkCongthem.Text = "Cộng thêm điểm"
        Me.ChkCongthem.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(103, 14)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Chọn kiểu đối tượng"
        '
        'CmdDocXYH
        '
        Me.CmdDocXYH.BackColor = System.Drawing.SystemColors.Control
        Me.CmdDocXYH.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdDocXYH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDocXYH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdDocXYH.Image = CType(resources.GetObject("CmdDocXYH.Image"), System.Drawing.Image)
        Me.CmdDocXYH.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmdDocXYH.Location = New System.Drawing.Point(25, 152)
        Me.CmdDocXYH.Name = "CmdDocXYH"
        Me.CmdDocXYH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdDocXYH.Size = New System.Drawing.Size(101, 25)
        Me.CmdDocXYH.TabIndex = 19
        Me.CmdDocXYH.Text = "Cập nhật XYZ"
        Me.CmdDocXYH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDocXYH.UseVisualStyleBackColor = False
        '
        'cboKieuDT
        '
        Me.cboKieuDT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKieuDT.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboKieuDT.FormattingEnabled = True
        Me.cboKieuDT.Items.AddRange(New Object() {"Chữ 3D (Text 3D)", "Chữ 2D đọc Z từ chữ", "Điểm 3D (Point 3D)", "Khối 3D (Block 3D)", "Đường thẳng 3D"})
        Me.cboKieuDT.Location = New System.Drawing.Point(7, 78)
        Me.cboKieuDT.Name = "cboKieuDT"
        Me.cboKieuDT.Size = New System.Drawing.Size(138, 22)
        Me.cboKieuDT.TabIndex = 8
        '
        'cboLop
        '
        Me.cboLop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLop.FormattingEnabled = True
        Me.cboLop.Location = New System.Drawing.Point(7, 35)
        Me.cboLop.Name = "cboLop"
        Me.cboLop.Size = New System.Drawing.Size(114, 22)
        Me.cboLop.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(92, 14)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Chọn lớp cần đọc"
        '
        'btMakeTriangle
        '
        Me.btMakeTriangle.BackColor = System.Drawing.SystemColors.Control
        Me.btMakeTriangle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btMakeTriangle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btMakeTriangle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btMakeTriangle.Location = New System.Drawing.Point(27, 334)
        Me.btMakeTriangle.Name = "btMakeTriangle"
        Me.btMakeTriangle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btMakeTriangle.Size = New System.Drawing.Size(101, 25)
        Me.btMakeTriangle.TabIndex = 53
        Me.btMakeTriangle.Text = "Tạo lưới tam giác"
        Me.btMakeTriangle.UseVisualStyleBackColor = False
        '
        'txtTenTIN
        '
        Me.txtTenTIN.AcceptsReturn = True
        Me.txtTenTIN.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenTIN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTenTIN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenTIN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTenTIN.Location = New System.Drawing.Point(20, 290)
        Me.txtTenTIN.MaxLength = 0
        Me.txtTenTIN.Name = "txtTenTIN"
        Me.txtTenTIN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTenTIN.Size = New System.Drawing.Size(106, 20)
        Me.txtTenTIN.TabIndex = 54
        Me.txtTenTIN.Text = "TIN"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(18, 269)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(108, 17)
        Me.Label19.TabIndex = 55
        Me.Label19.Text = "Tên mô hình"
        '
        'frmTIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 443)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtTenTIN)
        Me.Controls.Add(Me.btMakeTriangle)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OptVetamgiac)
        Me.Controls.Add(Me.OptVecanh)
        Me.Controls.Add(Me.lbThongbao)
        Me.Controls.Add(Me.CmdThoat)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTIN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tạo lưới tam giác TIN"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents txtRmax As System.Windows.Forms.TextBox
    Public WithEvents txtRmin As System.Windows.Forms.TextBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuthaotac As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDocsolieu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuLuusolieu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents CmdThoat As System.Windows.Forms.Button
    Public WithEvents lbThongbao As System.Windows.Forms.Label
    Friend WithEvents OptVetamgiac As System.Windows.Forms.RadioButton
    Friend WithEvents OptVecanh As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSmin As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkCongthem As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents CmdDocXYH As System.Windows.Forms.Button
    Friend WithEvents cboKieuDT As System.Windows.Forms.ComboBox
    Friend WithEvents cboLop As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents btMakeTriangle As System.Windows.Forms.Button
    Public WithEvents txtTenTIN As System.Windows.Forms.TextBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents CmdDgDactrung As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents CmdLothung As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents CmdDgBao As System.Windows.Forms.Button
    Public WithEvents btChonLop As System.Windows.Forms.Button
End Class
