Partial Class frmCDDung
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDDung))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.txttenluoi = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optminimet = New System.Windows.Forms.RadioButton
        Me.optmet = New System.Windows.Forms.RadioButton
        Me.cboDCX = New System.Windows.Forms.ComboBox
        Me.txtmt = New System.Windows.Forms.TextBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.optBStheotram = New System.Windows.Forms.RadioButton
        Me.optBStheotuyen = New System.Windows.Forms.RadioButton
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.Bang1 = New CalviMex.Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.Bang2 = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.lstTendiem = New System.Windows.Forms.ListBox
        Me.cmdKiemtra = New System.Windows.Forms.Button
        Me.Bang3 = New CalviMex.Grid
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.txtmo = New System.Windows.Forms.TextBox
        Me.labn = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me.Line3 = New System.Windows.Forms.Label
        Me.labL = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        CType(Me.Bang1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.Bang2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 400)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(637, 16)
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
        Me.txttenluoi.Location = New System.Drawing.Point(175, 31)
        Me.txttenluoi.MaxLength = 0
        Me.txttenluoi.Name = "txttenluoi"
        Me.txttenluoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txttenluoi.Size = New System.Drawing.Size(452, 25)
        Me.txttenluoi.TabIndex = 0
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.GroupBox1)
        Me.Frame1.Controls.Add(Me.cboDCX)
        Me.Frame1.Controls.Add(Me.txtmt)
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.Controls.Add(Me.Command2)
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 56)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(161, 341)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Chọn thông số"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optminimet)
        Me.GroupBox1.Controls.Add(Me.optmet)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 101)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(137, 73)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Đơn vị đo chênh cao"
        '
        'optminimet
        '
        Me.optminimet.BackColor = System.Drawing.SystemColors.Control
        Me.optminimet.Cursor = System.Windows.Forms.Cursors.Default
        Me.optminimet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optminimet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optminimet.Location = New System.Drawing.Point(8, 48)
        Me.optminimet.Name = "optminimet"
        Me.optminimet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optminimet.Size = New System.Drawing.Size(97, 17)
        Me.optminimet.TabIndex = 7
        Me.optminimet.TabStop = True
        Me.optminimet.Text = "Milimét (mm)"
        Me.optminimet.UseVisualStyleBackColor = False
        '
        'optmet
        '
        Me.optmet.BackColor = System.Drawing.SystemColors.Control
        Me.optmet.Checked = True
        Me.optmet.Cursor = System.Windows.Forms.Cursors.Default
        Me.optmet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optmet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optmet.Location = New System.Drawing.Point(8, 24)
        Me.optmet.Name = "optmet"
        Me.optmet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optmet.Size = New System.Drawing.Size(97, 17)
        Me.optmet.TabIndex = 6
        Me.optmet.TabStop = True
        Me.optmet.Text = "Mét (m)"
        Me.optmet.UseVisualStyleBackColor = False
        '
        'cboDCX
        '
        Me.cboDCX.BackColor = System.Drawing.SystemColors.Window
        Me.cboDCX.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDCX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDCX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDCX.Items.AddRange(New Object() {"0.000 m", "0.0000 m", "0.00000 m"})
        Me.cboDCX.Location = New System.Drawing.Point(80, 223)
        Me.cboDCX.Name = "cboDCX"
        Me.cboDCX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDCX.Size = New System.Drawing.Size(72, 22)
        Me.cboDCX.TabIndex = 9
        Me.cboDCX.Text = "0.0000 m"
        '
        'txtmt
        '
        Me.txtmt.AcceptsReturn = True
        Me.txtmt.BackColor = System.Drawing.SystemColors.Window
        Me.txtmt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmt.Location = New System.Drawing.Point(86, 188)
        Me.txtmt.MaxLength = 0
        Me.txtmt.Name = "txtmt"
        Me.txtmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmt.Size = New System.Drawing.Size(41, 20)
        Me.txtmt.TabIndex = 8
        Me.txtmt.Text = "1"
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
        Me.Frame2.TabIndex = 2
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
        Me.optBStheotram.TabIndex = 4
        Me.optBStheotram.TabStop = True
        Me.optBStheotram.Text = "Số trạm máy / tuyên"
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
        Me.optBStheotuyen.Size = New System.Drawing.Size(129, 17)
        Me.optBStheotuyen.TabIndex = 3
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
        Me.Command2.Location = New System.Drawing.Point(40, 296)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(81, 25)
        Me.Command2.TabIndex = 11
        Me.Command2.Text = "T&hoát"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(40, 264)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(81, 25)
        Me.Command1.TabIndex = 10
        Me.Command1.Text = "Đánh giá"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 228)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(70, 17)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "ĐCX hiển thị"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(152, 17)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Sai số giới hạn                (mm)"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(160, 21)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tên Công trình (dự án) :"
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotac, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(637, 24)
        Me.MainMenu1.TabIndex = 11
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
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(175, 62)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(456, 345)
        Me.SSTab1.TabIndex = 12
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.Color.Transparent
        Me.TabPage0.Controls.Add(Me.Label3)
        Me.TabPage0.Controls.Add(Me.Bang1)
        Me.TabPage0.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(448, 319)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Nhập độ cao gốc"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 15)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "STT"
        '
        'Bang1
        '
        Me.Bang1.AllowDrop = True
        Me.Bang1.AllowUserToOrderColumns = True
        Me.Bang1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Bang1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.Bang1.Location = New System.Drawing.Point(3, 3)
        Me.Bang1.Name = "Bang1"
        Me.Bang1.RowHeadersWidth = 60
        Me.Bang1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang1.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.Bang1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang1.Size = New System.Drawing.Size(442, 313)
        Me.Bang1.TabIndex = 1
        Me.Bang1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Bang2)
        Me.TabPage1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(448, 319)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Nhập chênh cao đo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 15)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "STT"
        '
        'Bang2
        '
        Me.Bang2.AllowDrop = True
        Me.Bang2.AllowUserToOrderColumns = True
        Me.Bang2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.Bang2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.Column3, Me.Column4})
        Me.Bang2.Location = New System.Drawing.Point(3, 3)
        Me.Bang2.Name = "Bang2"
        Me.Bang2.RowHeadersWidth = 60
        Me.Bang2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang2.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.Bang2.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang2.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang2.Size = New System.Drawing.Size(442, 313)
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
        'Column4
        '
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column4.Width = 80
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lstTendiem)
        Me.TabPage2.Controls.Add(Me.cmdKiemtra)
        Me.TabPage2.Controls.Add(Me.Bang3)
        Me.TabPage2.Controls.Add(Me.Frame3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(448, 319)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Kiểm tra tuyến"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lstTendiem
        '
        Me.lstTendiem.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.lstTendiem.FormattingEnabled = True
        Me.lstTendiem.ItemHeight = 18
        Me.lstTendiem.Location = New System.Drawing.Point(3, 3)
        Me.lstTendiem.Name = "lstTendiem"
        Me.lstTendiem.Size = New System.Drawing.Size(95, 220)
        Me.lstTendiem.TabIndex = 47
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
        Me.cmdKiemtra.TabIndex = 26
        Me.cmdKiemtra.Text = "Kiểm tra tuyến"
        Me.cmdKiemtra.UseVisualStyleBackColor = False
        '
        'Bang3
        '
        Me.Bang3.AllowDrop = True
        Me.Bang3.AllowUserToOrderColumns = True
        Me.Bang3.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bang3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.Bang3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bang3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.Bang3.Location = New System.Drawing.Point(107, 3)
        Me.Bang3.Name = "Bang3"
        Me.Bang3.RowHeadersWidth = 60
        Me.Bang3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.Bang3.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Bang3.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bang3.Size = New System.Drawing.Size(338, 313)
        Me.Bang3.TabIndex = 45
        Me.Bang3.TypeMode = CalviMex.Grid.TypeModeEnum.NextCol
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
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.txtmo)
        Me.Frame3.Controls.Add(Me.labn)
        Me.Frame3.Controls.Add(Me.Line2)
        Me.Frame3.Controls.Add(Me.Line3)
        Me.Frame3.Controls.Add(Me.labL)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(10, 228)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(88, 56)
        Me.Frame3.TabIndex = 16
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "S.số giới hạn"
        '
        'txtmo
        '
        Me.txtmo.AcceptsReturn = True
        Me.txtmo.BackColor = System.Drawing.SystemColors.Control
        Me.txtmo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtmo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmo.Location = New System.Drawing.Point(14, 28)
        Me.txtmo.MaxLength = 0
        Me.txtmo.Name = "txtmo"
        Me.txtmo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmo.Size = New System.Drawing.Size(33, 20)
        Me.txtmo.TabIndex = 17
        Me.txtmo.Text = "20"
        Me.txtmo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labn
        '
        Me.labn.BackColor = System.Drawing.Color.Transparent
        Me.labn.Cursor = System.Windows.Forms.Cursors.Default
        Me.labn.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labn.Location = New System.Drawing.Point(56, 29)
        Me.labn.Name = "labn"
        Me.labn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labn.Size = New System.Drawing.Size(19, 17)
        Me.labn.TabIndex = 19
        Me.labn.Text = "n"
        Me.labn.Visible = False
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(54, 24)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 24)
        Me.Line2.TabIndex = 21
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Location = New System.Drawing.Point(56, 24)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(18, 1)
        Me.Line3.TabIndex = 22
        '
        'labL
        '
        Me.labL.BackColor = System.Drawing.Color.Transparent
        Me.labL.Cursor = System.Windows.Forms.Cursors.Default
        Me.labL.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labL.Location = New System.Drawing.Point(57, 29)
        Me.labL.Name = "labL"
        Me.labL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labL.Size = New System.Drawing.Size(17, 17)
        Me.labL.TabIndex = 18
        Me.labL.Text = "L"
        '
        'frmCDDung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(637, 416)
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
        Me.Name = "frmCDDung"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Đánh giá độ ổn định mốc cơ sở độ cao"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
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
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
