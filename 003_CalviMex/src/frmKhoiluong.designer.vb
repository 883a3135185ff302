<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKhoiluong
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKhoiluong))
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cboGridName = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmdThemLT = New System.Windows.Forms.Button
        Me.cmdBotLT = New System.Windows.Forms.Button
        Me.cmdChonDB = New System.Windows.Forms.Button
        Me.cmdXoaDB = New System.Windows.Forms.Button
        Me.lbLThung = New System.Windows.Forms.Label
        Me.lbBien = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtalfa = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmdXY = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtXmin = New System.Windows.Forms.TextBox
        Me.txtYmin = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtndY = New System.Windows.Forms.TextBox
        Me.txtndX = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtdY = New System.Windows.Forms.TextBox
        Me.txtdX = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdThoat = New System.Windows.Forms.Button
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.CboTK = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.CboTN = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.CmdTinhKL = New System.Windows.Forms.Button
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me.Button1 = New System.Windows.Forms.Button
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Frame1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cboGridName)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Controls.Add(Me.GroupBox4)
        Me.Frame1.Controls.Add(Me.GroupBox3)
        Me.Frame1.Controls.Add(Me.GroupBox2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(3, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(203, 357)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Chon thông số tạo lưới ô vuông"
        '
        'cboGridName
        '
        Me.cboGridName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGridName.FormattingEnabled = True
        Me.cboGridName.Location = New System.Drawing.Point(69, 22)
        Me.cboGridName.Name = "cboGridName"
        Me.cboGridName.Size = New System.Drawing.Size(102, 22)
        Me.cboGridName.TabIndex = 58
        Me.cboGridName.Text = "GRID1"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(13, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(58, 17)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Tên lưới:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdThemLT)
        Me.GroupBox4.Controls.Add(Me.cmdBotLT)
        Me.GroupBox4.Controls.Add(Me.cmdChonDB)
        Me.GroupBox4.Controls.Add(Me.cmdXoaDB)
        Me.GroupBox4.Controls.Add(Me.lbLThung)
        Me.GroupBox4.Controls.Add(Me.lbBien)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(9, 252)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(184, 95)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Chọn ranh giới tính khối lượng"
        '
        'cmdThemLT
        '
        Me.cmdThemLT.BackColor = System.Drawing.SystemColors.Control
        Me.cmdThemLT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdThemLT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdThemLT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdThemLT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdThemLT.Image = CType(resources.GetObject("cmdThemLT.Image"), System.Drawing.Image)
        Me.cmdThemLT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThemLT.Location = New System.Drawing.Point(71, 57)
        Me.cmdThemLT.Name = "cmdThemLT"
        Me.cmdThemLT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdThemLT.Size = New System.Drawing.Size(53, 24)
        Me.cmdThemLT.TabIndex = 52
        Me.cmdThemLT.Text = "Thêm"
        Me.cmdThemLT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdThemLT, "Thêm lỗ thủng khu vực không tính khối lượng san nền")
        Me.cmdThemLT.UseVisualStyleBackColor = False
        '
        'cmdBotLT
        '
        Me.cmdBotLT.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBotLT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdBotLT.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBotLT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBotLT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBotLT.Image = CType(resources.GetObject("cmdBotLT.Image"), System.Drawing.Image)
        Me.cmdBotLT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBotLT.Location = New System.Drawing.Point(129, 57)
        Me.cmdBotLT.Name = "cmdBotLT"
        Me.cmdBotLT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBotLT.Size = New System.Drawing.Size(50, 24)
        Me.cmdBotLT.TabIndex = 51
        Me.cmdBotLT.Text = "Xóa"
        Me.cmdBotLT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdBotLT, "Xóa lỗ thủng")
        Me.cmdBotLT.UseVisualStyleBackColor = False
        '
        'cmdChonDB
        '
        Me.cmdChonDB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChonDB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdChonDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChonDB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChonDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChonDB.Image = CType(resources.GetObject("cmdChonDB.Image"), System.Drawing.Image)
        Me.cmdChonDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChonDB.Location = New System.Drawing.Point(71, 25)
        Me.cmdChonDB.Name = "cmdChonDB"
        Me.cmdChonDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChonDB.Size = New System.Drawing.Size(53, 24)
        Me.cmdChonDB.TabIndex = 50
        Me.cmdChonDB.Text = "Chọn"
        Me.cmdChonDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdChonDB, "Chọn polyline đường bao tính khối lượng san nền")
        Me.cmdChonDB.UseVisualStyleBackColor = False
        '
        'cmdXoaDB
        '
        Me.cmdXoaDB.BackColor = System.Drawing.SystemColors.Control
        Me.cmdXoaDB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdXoaDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdXoaDB.Enabled = False
        Me.cmdXoaDB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdXoaDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdXoaDB.Image = CType(resources.GetObject("cmdXoaDB.Image"), System.Drawing.Image)
        Me.cmdXoaDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoaDB.Location = New System.Drawing.Point(129, 25)
        Me.cmdXoaDB.Name = "cmdXoaDB"
        Me.cmdXoaDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdXoaDB.Size = New System.Drawing.Size(50, 24)
        Me.cmdXoaDB.TabIndex = 49
        Me.cmdXoaDB.Text = "Xóa"
        Me.cmdXoaDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdXoaDB, "Chọn polyline đường bao cần xóa")
        Me.cmdXoaDB.UseVisualStyleBackColor = False
        '
        'lbLThung
        '
        Me.lbLThung.AutoSize = True
        Me.lbLThung.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLThung.Location = New System.Drawing.Point(6, 61)
        Me.lbLThung.Name = "lbLThung"
        Me.lbLThung.Size = New System.Drawing.Size(49, 14)
        Me.lbLThung.TabIndex = 43
        Me.lbLThung.Text = "Lỗ thủng"
        '
        'lbBien
        '
        Me.lbBien.AutoSize = True
        Me.lbBien.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbBien.Location = New System.Drawing.Point(6, 28)
        Me.lbBien.Name = "lbBien"
        Me.lbBien.Size = New System.Drawing.Size(62, 14)
        Me.lbBien.TabIndex = 39
        Me.lbBien.Text = "Đường bao"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtalfa)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.CmdXY)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.txtXmin)
        Me.GroupBox3.Controls.Add(Me.txtYmin)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(9, 119)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 127)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Vị trí khung lưới ô vuông"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 14)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Chỉ gốc lưới trên bản vẽ"
        '
        'txtalfa
        '
        Me.txtalfa.AcceptsReturn = True
        Me.txtalfa.BackColor = System.Drawing.SystemColors.Window
        Me.txtalfa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtalfa.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtalfa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtalfa.Location = New System.Drawing.Point(102, 71)
        Me.txtalfa.MaxLength = 0
        Me.txtalfa.Name = "txtalfa"
        Me.txtalfa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtalfa.Size = New System.Drawing.Size(59, 20)
        Me.txtalfa.TabIndex = 46
        Me.txtalfa.Text = "0 00 00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 14)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Góc nghiêng lưới"
        '
        'CmdXY
        '
        Me.CmdXY.BackColor = System.Drawing.SystemColors.Control
        Me.CmdXY.BackgroundImage = CType(resources.GetObject("CmdXY.BackgroundImage"), System.Drawing.Image)
        Me.CmdXY.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CmdXY.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdXY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdXY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdXY.Location = New System.Drawing.Point(13, 95)
        Me.CmdXY.Name = "CmdXY"
        Me.CmdXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdXY.Size = New System.Drawing.Size(25, 21)
        Me.CmdXY.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.CmdXY, "Chỉ trên bản vẽ")
        Me.CmdXY.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(7, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(17, 17)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Y"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(133, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(25, 19)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "(m)"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(133, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(25, 19)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "(m)"
        '
        'txtXmin
        '
        Me.txtXmin.AcceptsReturn = True
        Me.txtXmin.BackColor = System.Drawing.SystemColors.Window
        Me.txtXmin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtXmin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtXmin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtXmin.Location = New System.Drawing.Point(28, 20)
        Me.txtXmin.MaxLength = 0
        Me.txtXmin.Name = "txtXmin"
        Me.txtXmin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtXmin.Size = New System.Drawing.Size(106, 20)
        Me.txtXmin.TabIndex = 25
        '
        'txtYmin
        '
        Me.txtYmin.AcceptsReturn = True
        Me.txtYmin.BackColor = System.Drawing.SystemColors.Window
        Me.txtYmin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtYmin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYmin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtYmin.Location = New System.Drawing.Point(28, 44)
        Me.txtYmin.MaxLength = 0
        Me.txtYmin.Name = "txtYmin"
        Me.txtYmin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtYmin.Size = New System.Drawing.Size(106, 20)
        Me.txtYmin.TabIndex = 24
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(17, 17)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "X"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtndY)
        Me.GroupBox2.Controls.Add(Me.txtndX)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtdY)
        Me.GroupBox2.Controls.Add(Me.txtdX)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(9, 50)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 63)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Kích thước ô lưới"
        '
        'txtndY
        '
        Me.txtndY.AcceptsReturn = True
        Me.txtndY.BackColor = System.Drawing.SystemColors.Window
        Me.txtndY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtndY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtndY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtndY.Location = New System.Drawing.Point(138, 38)
        Me.txtndY.MaxLength = 0
        Me.txtndY.Name = "txtndY"
        Me.txtndY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtndY.Size = New System.Drawing.Size(38, 20)
        Me.txtndY.TabIndex = 44
        Me.txtndY.Text = "100"
        '
        'txtndX
        '
        Me.txtndX.AcceptsReturn = True
        Me.txtndX.BackColor = System.Drawing.SystemColors.Window
        Me.txtndX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtndX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtndX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtndX.Location = New System.Drawing.Point(138, 16)
        Me.txtndX.MaxLength = 0
        Me.txtndX.Name = "txtndX"
        Me.txtndX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtndX.Size = New System.Drawing.Size(38, 20)
        Me.txtndX.TabIndex = 43
        Me.txtndX.Text = "100"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(87, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 14)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "Số cột"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(88, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 14)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Số hàng"
        '
        'txtdY
        '
        Me.txtdY.AcceptsReturn = True
        Me.txtdY.BackColor = System.Drawing.SystemColors.Window
        Me.txtdY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdY.Location = New System.Drawing.Point(28, 38)
        Me.txtdY.MaxLength = 0
        Me.txtdY.Name = "txtdY"
        Me.txtdY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdY.Size = New System.Drawing.Size(38, 20)
        Me.txtdY.TabIndex = 38
        Me.txtdY.Text = "10"
        '
        'txtdX
        '
        Me.txtdX.AcceptsReturn = True
        Me.txtdX.BackColor = System.Drawing.SystemColors.Window
        Me.txtdX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdX.Location = New System.Drawing.Point(28, 16)
        Me.txtdX.MaxLength = 0
        Me.txtdX.Name = "txtdX"
        Me.txtdX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdX.Size = New System.Drawing.Size(38, 20)
        Me.txtdX.TabIndex = 37
        Me.txtdX.Text = "10"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 14)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "dY"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 14)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "dX"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(64, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(25, 19)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "(m)"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(64, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(25, 19)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "(m)"
        '
        'CmdThoat
        '
        Me.CmdThoat.BackColor = System.Drawing.SystemColors.Control
        Me.CmdThoat.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdThoat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdThoat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdThoat.Location = New System.Drawing.Point(250, 431)
        Me.CmdThoat.Name = "CmdThoat"
        Me.CmdThoat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdThoat.Size = New System.Drawing.Size(100, 23)
        Me.CmdThoat.TabIndex = 47
        Me.CmdThoat.Text = "Thoát"
        Me.CmdThoat.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 455)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(427, 15)
        Me.ProgressBar1.TabIndex = 46
        Me.ProgressBar1.Visible = False
        '
        'CboTK
        '
        Me.CboTK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboTK.FormattingEnabled = True
        Me.CboTK.Location = New System.Drawing.Point(62, 58)
        Me.CboTK.Name = "CboTK"
        Me.CboTK.Size = New System.Drawing.Size(116, 22)
        Me.CboTK.TabIndex = 35
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 14)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Thiết kế"
        '
        'CboTN
        '
        Me.CboTN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboTN.FormattingEnabled = True
        Me.CboTN.Location = New System.Drawing.Point(62, 26)
        Me.CboTN.Name = "CboTN"
        Me.CboTN.Size = New System.Drawing.Size(116, 22)
        Me.CboTN.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 31)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 14)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Tự nhiên"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CboTK)
        Me.GroupBox5.Controls.Add(Me.CboTN)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(208, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(188, 90)
        Me.GroupBox5.TabIndex = 54
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Chọn mô hình tính khối lượng"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(366, 429)
        Me.Button2.Name = "Button2"
        Me.Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2.Size = New System.Drawing.Size(25, 23)
        Me.Button2.TabIndex = 66
        Me.Button2.UseVisualStyleBackColor = False
        '
        'CmdTinhKL
        '
        Me.CmdTinhKL.BackColor = System.Drawing.SystemColors.Control
        Me.CmdTinhKL.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdTinhKL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdTinhKL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdTinhKL.Location = New System.Drawing.Point(135, 430)
        Me.CmdTinhKL.Name = "CmdTinhKL"
        Me.CmdTinhKL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdTinhKL.Size = New System.Drawing.Size(101, 25)
        Me.CmdTinhKL.TabIndex = 67
        Me.CmdTinhKL.Text = "Tính khối lượng"
        Me.CmdTinhKL.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(9, 10)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(413, 389)
        Me.SSTab1.TabIndex = 68
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me._SSTab1_TabPage0.Controls.Add(Me.Button1)
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame1)
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox5)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(405, 363)
        Me._SSTab1_TabPage0.TabIndex = 2
        Me._SSTab1_TabPage0.Text = "Lưới ô vuông"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(234, 196)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(101, 25)
        Me.Button1.TabIndex = 55
        Me.Button1.Text = "Gán cao độ nút"
        Me.Button1.UseVisualStyleBackColor = False
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me._SSTab1_TabPage1.Controls.Add(Me.GroupBox11)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(405, 363)
        Me._SSTab1_TabPage1.TabIndex = 0
        Me._SSTab1_TabPage1.Text = "Tùy chọn hiển thị"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox11.Location = New System.Drawing.Point(6, 4)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(501, 333)
        Me.GroupBox11.TabIndex = 54
        Me.GroupBox11.TabStop = False
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(405, 363)
        Me._SSTab1_TabPage2.TabIndex = 1
        Me._SSTab1_TabPage2.Text = "Xuất ra bảng"
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(516, 135)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 138)
        Me.GroupBox1.TabIndex = 55
        Me.GroupBox1.TabStop = False
        '
        'frmKhoiluong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 470)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.CmdTinhKL)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.CmdThoat)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmKhoiluong"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TÍNH KHỐI LƯỢNG SAN NỀN THEO LƯỚI Ô VUÔNG"
        Me.Frame1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents CmdThoat As System.Windows.Forms.Button
    Friend WithEvents CboTN As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CboTK As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txtdY As System.Windows.Forms.TextBox
    Public WithEvents txtdX As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txtXmin As System.Windows.Forms.TextBox
    Public WithEvents txtYmin As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents CmdXY As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lbBien As System.Windows.Forms.Label
    Friend WithEvents lbLThung As System.Windows.Forms.Label
    Public WithEvents txtndY As System.Windows.Forms.TextBox
    Public WithEvents txtndX As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtalfa As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Public WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents CmdTinhKL As System.Windows.Forms.Button
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboGridName As System.Windows.Forms.ComboBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents cmdXoaDB As System.Windows.Forms.Button
    Public WithEvents cmdChonDB As System.Windows.Forms.Button
    Public WithEvents cmdThemLT As System.Windows.Forms.Button
    Public WithEvents cmdBotLT As System.Windows.Forms.Button
End Class
