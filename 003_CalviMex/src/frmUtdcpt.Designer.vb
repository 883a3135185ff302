<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtdcpt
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
	Public WithEvents txttenluoi As System.Windows.Forms.TextBox
	Public WithEvents txtmo As System.Windows.Forms.TextBox
	Public WithEvents optmhij As System.Windows.Forms.RadioButton
	Public WithEvents optmHi As System.Windows.Forms.RadioButton
	Public WithEvents optmo As System.Windows.Forms.RadioButton
	Public WithEvents labDonvi As System.Windows.Forms.Label
	Public WithEvents labQFF As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents cboDCX As System.Windows.Forms.ComboBox
	Public WithEvents optBStheotram As System.Windows.Forms.RadioButton
	Public WithEvents optBStheotuyen As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Label6 As System.Windows.Forms.Label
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtdcpt))
		Dim cellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim cellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim cellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim cellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
		Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
		Me.txttenluoi = New System.Windows.Forms.TextBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.txtmo = New System.Windows.Forms.TextBox
		Me.optmhij = New System.Windows.Forms.RadioButton
		Me.optmHi = New System.Windows.Forms.RadioButton
		Me.optmo = New System.Windows.Forms.RadioButton
		Me.labDonvi = New System.Windows.Forms.Label
		Me.labQFF = New System.Windows.Forms.Label
		Me.cboDCX = New System.Windows.Forms.ComboBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.optBStheotram = New System.Windows.Forms.RadioButton
		Me.optBStheotuyen = New System.Windows.Forms.RadioButton
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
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
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me.TabPage0 = New System.Windows.Forms.TabPage
		Me.Label2 = New System.Windows.Forms.Label
		Me.Bang1 = New CalviMex.Grid
		Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.Label3 = New System.Windows.Forms.Label
		Me.Bang2 = New CalviMex.Grid
		Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Frame1.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.MainMenu1.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me.TabPage0.SuspendLayout()
		CType(Me.Bang1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage1.SuspendLayout()
		CType(Me.Bang2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ProgressBar1.Location = New System.Drawing.Point(0, 395)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(554, 20)
		Me.ProgressBar1.TabIndex = 3
		Me.ProgressBar1.Visible = False
		'
		'txttenluoi
		'
		Me.txttenluoi.AcceptsReturn = True
		Me.txttenluoi.BackColor = System.Drawing.SystemColors.Window
		Me.txttenluoi.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txttenluoi.Font = New System.Drawing.Font(".VnTime", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txttenluoi.ForeColor = System.Drawing.Color.Blue
		Me.txttenluoi.Location = New System.Drawing.Point(104, 28)
		Me.txttenluoi.MaxLength = 0
		Me.txttenluoi.Name = "txttenluoi"
		Me.txttenluoi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txttenluoi.Size = New System.Drawing.Size(442, 25)
		Me.txttenluoi.TabIndex = 0
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Frame3)
		Me.Frame1.Controls.Add(Me.cboDCX)
		Me.Frame1.Controls.Add(Me.Frame2)
		Me.Frame1.Controls.Add(Me.Command2)
		Me.Frame1.Controls.Add(Me.Command1)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 53)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(161, 337)
		Me.Frame1.TabIndex = 1
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Chọn thông số"
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.txtmo)
		Me.Frame3.Controls.Add(Me.optmhij)
		Me.Frame3.Controls.Add(Me.optmHi)
		Me.Frame3.Controls.Add(Me.optmo)
		Me.Frame3.Controls.Add(Me.labDonvi)
		Me.Frame3.Controls.Add(Me.labQFF)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(8, 144)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(144, 120)
		Me.Frame3.TabIndex = 14
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "Biết sai số trung phương"
		'
		'txtmo
		'
		Me.txtmo.AcceptsReturn = True
		Me.txtmo.BackColor = System.Drawing.SystemColors.Control
		Me.txtmo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtmo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtmo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtmo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtmo.Location = New System.Drawing.Point(69, 94)
		Me.txtmo.MaxLength = 0
		Me.txtmo.Name = "txtmo"
		Me.txtmo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtmo.Size = New System.Drawing.Size(33, 20)
		Me.txtmo.TabIndex = 18
		Me.txtmo.Text = "2"
		Me.txtmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'optmhij
		'
		Me.optmhij.BackColor = System.Drawing.SystemColors.Control
		Me.optmhij.Cursor = System.Windows.Forms.Cursors.Default
		Me.optmhij.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optmhij.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optmhij.Location = New System.Drawing.Point(8, 72)
		Me.optmhij.Name = "optmhij"
		Me.optmhij.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optmhij.Size = New System.Drawing.Size(129, 17)
		Me.optmhij.TabIndex = 17
		Me.optmhij.TabStop = True
		Me.optmhij.Text = "Chênh cao yếu nhất"
		Me.optmhij.UseVisualStyleBackColor = False
		'
		'optmHi
		'
		Me.optmHi.BackColor = System.Drawing.SystemColors.Control
		Me.optmHi.Cursor = System.Windows.Forms.Cursors.Default
		Me.optmHi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optmHi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optmHi.Location = New System.Drawing.Point(8, 48)
		Me.optmHi.Name = "optmHi"
		Me.optmHi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optmHi.Size = New System.Drawing.Size(131, 17)
		Me.optmHi.TabIndex = 16
		Me.optmHi.TabStop = True
		Me.optmHi.Text = "Độ cao điểm yếu nhất"
		Me.optmHi.UseVisualStyleBackColor = False
		'
		'optmo
		'
		Me.optmo.BackColor = System.Drawing.SystemColors.Control
		Me.optmo.Checked = True
		Me.optmo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optmo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optmo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optmo.Location = New System.Drawing.Point(8, 24)
		Me.optmo.Name = "optmo"
		Me.optmo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optmo.Size = New System.Drawing.Size(129, 18)
		Me.optmo.TabIndex = 15
		Me.optmo.TabStop = True
		Me.optmo.Text = "Trên 1 trạm máy"
		Me.optmo.UseVisualStyleBackColor = False
		'
		'labDonvi
		'
		Me.labDonvi.BackColor = System.Drawing.SystemColors.Control
		Me.labDonvi.Cursor = System.Windows.Forms.Cursors.Default
		Me.labDonvi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labDonvi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labDonvi.Location = New System.Drawing.Point(102, 96)
		Me.labDonvi.Name = "labDonvi"
		Me.labDonvi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labDonvi.Size = New System.Drawing.Size(33, 17)
		Me.labDonvi.TabIndex = 20
		Me.labDonvi.Text = "(mm)"
		'
		'labQFF
		'
		Me.labQFF.BackColor = System.Drawing.SystemColors.Control
		Me.labQFF.Cursor = System.Windows.Forms.Cursors.Default
		Me.labQFF.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labQFF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labQFF.Location = New System.Drawing.Point(6, 96)
		Me.labQFF.Name = "labQFF"
		Me.labQFF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labQFF.Size = New System.Drawing.Size(65, 17)
		Me.labQFF.TabIndex = 19
		Me.labQFF.Text = "mo="
		Me.labQFF.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cboDCX
		'
		Me.cboDCX.BackColor = System.Drawing.SystemColors.Window
		Me.cboDCX.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDCX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboDCX.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDCX.Items.AddRange(New Object() {"0.000 m", "0.0000 m", "0.00000 m"})
		Me.cboDCX.Location = New System.Drawing.Point(24, 112)
		Me.cboDCX.Name = "cboDCX"
		Me.cboDCX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDCX.Size = New System.Drawing.Size(86, 22)
		Me.cboDCX.TabIndex = 10
		Me.cboDCX.Text = "0.0000 m"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.optBStheotram)
		Me.Frame2.Controls.Add(Me.optBStheotuyen)
		Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(8, 16)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(145, 73)
		Me.Frame2.TabIndex = 7
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Tính trọng số theo"
		'
		'optBStheotram
		'
		Me.optBStheotram.BackColor = System.Drawing.SystemColors.Control
		Me.optBStheotram.Checked = True
		Me.optBStheotram.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBStheotram.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optBStheotram.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBStheotram.Location = New System.Drawing.Point(8, 48)
		Me.optBStheotram.Name = "optBStheotram"
		Me.optBStheotram.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBStheotram.Size = New System.Drawing.Size(121, 17)
		Me.optBStheotram.TabIndex = 9
		Me.optBStheotram.TabStop = True
		Me.optBStheotram.Text = "Số trạm máy / tuyến"
		Me.optBStheotram.UseVisualStyleBackColor = False
		'
		'optBStheotuyen
		'
		Me.optBStheotuyen.BackColor = System.Drawing.SystemColors.Control
		Me.optBStheotuyen.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBStheotuyen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optBStheotuyen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBStheotuyen.Location = New System.Drawing.Point(8, 24)
		Me.optBStheotuyen.Name = "optBStheotuyen"
		Me.optBStheotuyen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBStheotuyen.Size = New System.Drawing.Size(131, 17)
		Me.optBStheotuyen.TabIndex = 8
		Me.optBStheotuyen.TabStop = True
		Me.optBStheotuyen.Text = "Chiều dài tuyến (km)"
		Me.optBStheotuyen.UseVisualStyleBackColor = False
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(40, 304)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(81, 25)
		Me.Command2.TabIndex = 5
		Me.Command2.Text = "T&hoát"
		Me.Command2.UseVisualStyleBackColor = False
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(40, 272)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(81, 25)
		Me.Command1.TabIndex = 4
		Me.Command1.Text = "Ước &tính"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(18, 96)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(113, 17)
		Me.Label1.TabIndex = 11
		Me.Label1.Text = "Độ chính xác hiển thị"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 29)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(89, 21)
		Me.Label6.TabIndex = 2
		Me.Label6.Text = "Công trình :"
		'
		'MainMenu1
		'
		Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotac, Me.mnuTrogiup})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(554, 24)
		Me.MainMenu1.TabIndex = 7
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
		Me.mnutaoluoimoi.Size = New System.Drawing.Size(170, 22)
		Me.mnutaoluoimoi.Text = "Tạo lưới mới"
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
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me.TabPage0)
		Me.SSTab1.Controls.Add(Me.TabPage1)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(185, 59)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(365, 345)
		Me.SSTab1.TabIndex = 8
		'
		'TabPage0
		'
		Me.TabPage0.BackColor = System.Drawing.Color.Transparent
		Me.TabPage0.Controls.Add(Me.Label2)
		Me.TabPage0.Controls.Add(Me.Bang1)
		Me.TabPage0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TabPage0.Location = New System.Drawing.Point(4, 22)
		Me.TabPage0.Name = "TabPage0"
		Me.TabPage0.Size = New System.Drawing.Size(357, 319)
		Me.TabPage0.TabIndex = 0
		Me.TabPage0.Text = "Nhập độ cao gốc"
		Me.TabPage0.UseVisualStyleBackColor = True
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(26, 5)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(29, 15)
		Me.Label2.TabIndex = 44
		Me.Label2.Text = "STT"
		'
		'Bang1
		'
		Me.Bang1.AllowDrop = True
		Me.Bang1.AllowUserToOrderColumns = True
		Me.Bang1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
		cellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		cellStyle1.BackColor = System.Drawing.SystemColors.Control
		cellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
		cellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		cellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		cellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Bang1.ColumnHeadersDefaultCellStyle = cellStyle1
		Me.Bang1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.Bang1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
		Me.Bang1.Location = New System.Drawing.Point(3, 3)
		Me.Bang1.Name = "Bang1"
		Me.Bang1.RowHeadersWidth = 60
		Me.Bang1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		cellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.Bang1.RowsDefaultCellStyle = cellStyle2
		Me.Bang1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.Bang1.Size = New System.Drawing.Size(351, 313)
		Me.Bang1.TabIndex = 1
		Me.Bang1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
		'
		'Column1
		'
		Me.Column1.HeaderText = "Column1"
		Me.Column1.Name = "Column1"
		Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'TabPage1
		'
		Me.TabPage1.BackColor = System.Drawing.Color.Transparent
		Me.TabPage1.Controls.Add(Me.Label3)
		Me.TabPage1.Controls.Add(Me.Bang2)
		Me.TabPage1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Size = New System.Drawing.Size(357, 319)
		Me.TabPage1.TabIndex = 1
		Me.TabPage1.Text = "Nhập chênh cao đo"
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(26, 5)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(29, 15)
		Me.Label3.TabIndex = 46
		Me.Label3.Text = "STT"
		'
		'Bang2
		'
		Me.Bang2.AllowDrop = True
		Me.Bang2.AllowUserToOrderColumns = True
		Me.Bang2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
		cellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		cellStyle3.BackColor = System.Drawing.SystemColors.Control
		cellStyle3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
		cellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
		cellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		cellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.Bang2.ColumnHeadersDefaultCellStyle = cellStyle3
		Me.Bang2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.Bang2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.Column3})
		Me.Bang2.Location = New System.Drawing.Point(3, 3)
		Me.Bang2.Name = "Bang2"
		Me.Bang2.RowHeadersWidth = 60
		Me.Bang2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		cellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.Bang2.RowsDefaultCellStyle = cellStyle4
		Me.Bang2.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		Me.Bang2.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.Bang2.Size = New System.Drawing.Size(351, 313)
		Me.Bang2.TabIndex = 45
		Me.Bang2.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
		'
		'DataGridViewTextBoxColumn1
		'
		Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
		Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
		Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
		Me.DataGridViewTextBoxColumn1.Width = 90
		'
		'DataGridViewTextBoxColumn2
		'
		Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
		Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
		Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
		Me.DataGridViewTextBoxColumn2.Width = 90
		'
		'Column3
		'
		Me.Column3.HeaderText = "Column3"
		Me.Column3.Name = "Column3"
		Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
		Me.Column3.Width = 80
		'
		'frmUtdcpt
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(554, 415)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.txttenluoi)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(43, 58)
		Me.MaximizeBox = False
		Me.Name = "frmUtdcpt"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Chương trình ước tính lưới độ cao phụ thuộc"
		Me.Frame1.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.SSTab1.ResumeLayout(False)
		Me.TabPage0.ResumeLayout(False)
		Me.TabPage0.PerformLayout()
		CType(Me.Bang1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage1.PerformLayout()
		CType(Me.Bang2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents TabPage0 As System.Windows.Forms.TabPage
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Bang1 As CalviMex.Grid
	Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Public WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Bang2 As CalviMex.Grid
	Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region 
End Class
