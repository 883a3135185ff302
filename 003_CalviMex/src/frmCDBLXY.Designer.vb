<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDBLXY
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
    Public WithEvents OptGauss As System.Windows.Forms.RadioButton
    Public WithEvents OptUTM As System.Windows.Forms.RadioButton
    Public WithEvents Frame5 As System.Windows.Forms.GroupBox
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents txtKinhdo As System.Windows.Forms.TextBox
    Public WithEvents CboMuichieu As System.Windows.Forms.ComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents OptBLXY As System.Windows.Forms.RadioButton
    Public WithEvents OptXYBL As System.Windows.Forms.RadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudocsolieututep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnughisolieuratep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents t1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuthaotac As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDBLXY))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.txtMota = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.OptGauss = New System.Windows.Forms.RadioButton
        Me.OptUTM = New System.Windows.Forms.RadioButton
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtb = New System.Windows.Forms.TextBox
        Me.CboEllips = New System.Windows.Forms.ComboBox
        Me.txta = New System.Windows.Forms.TextBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.txtKinhdo = New System.Windows.Forms.TextBox
        Me.CboMuichieu = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.OptBLXY = New System.Windows.Forms.RadioButton
        Me.OptXYBL = New System.Windows.Forms.RadioButton
        Me.Command2 = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuthaotac = New System.Windows.Forms.ToolStripMenuItem
        Me.mnutaoluoimoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnudocsolieututep = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnughisolieuratep = New System.Windows.Forms.ToolStripMenuItem
        Me.t1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuthoat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrogiup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHuongdan = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.Table1 = New CalviMex.Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Frame1.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 439)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(569, 17)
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
        Me.txtMota.Location = New System.Drawing.Point(152, 33)
        Me.txtMota.MaxLength = 0
        Me.txtMota.Name = "txtMota"
        Me.txtMota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMota.Size = New System.Drawing.Size(406, 27)
        Me.txtMota.TabIndex = 0
        Me.txtMota.Text = "M« t¶"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.Frame5)
        Me.Frame1.Controls.Add(Me.Frame4)
        Me.Frame1.Controls.Add(Me.Frame3)
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.Controls.Add(Me.Command2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 27)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(137, 405)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(24, 340)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(89, 25)
        Me.Command1.TabIndex = 14
        Me.Command1.Text = "BL=>XY"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.OptGauss)
        Me.Frame5.Controls.Add(Me.OptUTM)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 187)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(121, 62)
        Me.Frame5.TabIndex = 7
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Phép chiếu"
        '
        'OptGauss
        '
        Me.OptGauss.BackColor = System.Drawing.SystemColors.Control
        Me.OptGauss.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptGauss.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptGauss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptGauss.Location = New System.Drawing.Point(8, 40)
        Me.OptGauss.Name = "OptGauss"
        Me.OptGauss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptGauss.Size = New System.Drawing.Size(81, 17)
        Me.OptGauss.TabIndex = 9
        Me.OptGauss.TabStop = True
        Me.OptGauss.Text = "Gauss"
        Me.OptGauss.UseVisualStyleBackColor = False
        '
        'OptUTM
        '
        Me.OptUTM.BackColor = System.Drawing.SystemColors.Control
        Me.OptUTM.Checked = True
        Me.OptUTM.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptUTM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptUTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptUTM.Location = New System.Drawing.Point(8, 17)
        Me.OptUTM.Name = "OptUTM"
        Me.OptUTM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptUTM.Size = New System.Drawing.Size(81, 17)
        Me.OptUTM.TabIndex = 8
        Me.OptUTM.TabStop = True
        Me.OptUTM.Text = "UTM"
        Me.OptUTM.UseVisualStyleBackColor = False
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
        Me.Frame4.Location = New System.Drawing.Point(8, 83)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(121, 101)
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
        Me.Label4.Location = New System.Drawing.Point(8, 77)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(14, 17)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "b"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(14, 17)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "a"
        '
        'txtb
        '
        Me.txtb.AcceptsReturn = True
        Me.txtb.BackColor = System.Drawing.SystemColors.Window
        Me.txtb.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtb.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtb.Location = New System.Drawing.Point(23, 74)
        Me.txtb.MaxLength = 0
        Me.txtb.Name = "txtb"
        Me.txtb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtb.Size = New System.Drawing.Size(90, 20)
        Me.txtb.TabIndex = 14
        '
        'CboEllips
        '
        Me.CboEllips.BackColor = System.Drawing.SystemColors.Window
        Me.CboEllips.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboEllips.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboEllips.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboEllips.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboEllips.Items.AddRange(New Object() {"WGS-84", "Krasovski", "Ellips khác"})
        Me.CboEllips.Location = New System.Drawing.Point(16, 19)
        Me.CboEllips.Name = "CboEllips"
        Me.CboEllips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboEllips.Size = New System.Drawing.Size(97, 22)
        Me.CboEllips.TabIndex = 13
        '
        'txta
        '
        Me.txta.AcceptsReturn = True
        Me.txta.BackColor = System.Drawing.SystemColors.Window
        Me.txta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txta.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txta.Location = New System.Drawing.Point(23, 48)
        Me.txta.MaxLength = 0
        Me.txta.Name = "txta"
        Me.txta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txta.Size = New System.Drawing.Size(90, 20)
        Me.txta.TabIndex = 12
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.txtKinhdo)
        Me.Frame3.Controls.Add(Me.CboMuichieu)
        Me.Frame3.Controls.Add(Me.Label2)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 257)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(121, 73)
        Me.Frame3.TabIndex = 10
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Kinh tuyến trục"
        '
        'txtKinhdo
        '
        Me.txtKinhdo.AcceptsReturn = True
        Me.txtKinhdo.BackColor = System.Drawing.SystemColors.Window
        Me.txtKinhdo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKinhdo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKinhdo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKinhdo.Location = New System.Drawing.Point(64, 24)
        Me.txtKinhdo.MaxLength = 0
        Me.txtKinhdo.Name = "txtKinhdo"
        Me.txtKinhdo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKinhdo.Size = New System.Drawing.Size(49, 20)
        Me.txtKinhdo.TabIndex = 11
        Me.txtKinhdo.Text = "105  00"
        '
        'CboMuichieu
        '
        Me.CboMuichieu.BackColor = System.Drawing.SystemColors.Window
        Me.CboMuichieu.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboMuichieu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMuichieu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboMuichieu.Items.AddRange(New Object() {"6*", "3*"})
        Me.CboMuichieu.Location = New System.Drawing.Point(64, 48)
        Me.CboMuichieu.Name = "CboMuichieu"
        Me.CboMuichieu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboMuichieu.Size = New System.Drawing.Size(49, 22)
        Me.CboMuichieu.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(58, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Múi chiếu"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(49, 17)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Kinh độ"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.OptBLXY)
        Me.Frame2.Controls.Add(Me.OptXYBL)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 15)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(121, 62)
        Me.Frame2.TabIndex = 1
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Kiểu chuyển đổi"
        '
        'OptBLXY
        '
        Me.OptBLXY.BackColor = System.Drawing.SystemColors.Control
        Me.OptBLXY.Checked = True
        Me.OptBLXY.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptBLXY.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBLXY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBLXY.Location = New System.Drawing.Point(8, 16)
        Me.OptBLXY.Name = "OptBLXY"
        Me.OptBLXY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptBLXY.Size = New System.Drawing.Size(97, 17)
        Me.OptBLXY.TabIndex = 2
        Me.OptBLXY.TabStop = True
        Me.OptBLXY.Text = "BL sang XY"
        Me.OptBLXY.UseVisualStyleBackColor = False
        '
        'OptXYBL
        '
        Me.OptXYBL.BackColor = System.Drawing.SystemColors.Control
        Me.OptXYBL.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptXYBL.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptXYBL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptXYBL.Location = New System.Drawing.Point(8, 40)
        Me.OptXYBL.Name = "OptXYBL"
        Me.OptXYBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptXYBL.Size = New System.Drawing.Size(97, 17)
        Me.OptXYBL.TabIndex = 3
        Me.OptXYBL.TabStop = True
        Me.OptXYBL.Text = "XY sang BL"
        Me.OptXYBL.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(24, 372)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(89, 25)
        Me.Command2.TabIndex = 15
        Me.Command2.Text = "T&hoát"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotac, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(569, 24)
        Me.MainMenu1.TabIndex = 5
        '
        'mnuthaotac
        '
        Me.mnuthaotac.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnutaoluoimoi, Me.mnudocsolieututep, Me.ToolStripSeparator1, Me.mnughisolieuratep, Me.t1, Me.mnuthoat})
        Me.mnuthaotac.Name = "mnuthaotac"
        Me.mnuthaotac.Size = New System.Drawing.Size(86, 20)
        Me.mnuthaotac.Text = "&Thao tác tệp"
        '
        'mnutaoluoimoi
        '
        Me.mnutaoluoimoi.Name = "mnutaoluoimoi"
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
        't1
        '
        Me.t1.Name = "t1"
        Me.t1.Size = New System.Drawing.Size(167, 6)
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
        Me.Label5.Location = New System.Drawing.Point(173, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 14)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "STT"
        '
        'Table1
        '
        Me.Table1.AllowDrop = True
        Me.Table1.AllowUserToOrderColumns = True
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.Table1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Table1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.Table1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Table1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.Table1.Location = New System.Drawing.Point(153, 66)
        Me.Table1.Name = "Table1"
        Me.Table1.RowHeadersWidth = 60
        Me.Table1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.Table1.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Table1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.Size = New System.Drawing.Size(405, 366)
        Me.Table1.TabIndex = 45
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle2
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
        Me.Column3.Width = 120
        '
        'frmCDBLXY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(569, 456)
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
        Me.Name = "frmCDBLXY"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chuyển đổi toạ độ BL sang XY và ngược lại"
        Me.Frame1.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents txta As System.Windows.Forms.TextBox
    Public WithEvents CboEllips As System.Windows.Forms.ComboBox
    Public WithEvents txtb As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Table1 As CalviMex.Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
