<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBieudoLun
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
	Public DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
#End Region
    Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDocsolieu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuLuusolieu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTep2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuthaotac As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBieudoLun))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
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
        Me.txtMota = New System.Windows.Forms.TextBox()
        Me.tbToolBar = New System.Windows.Forms.ToolStrip()
        Me.tbNewFile = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenFile = New System.Windows.Forms.ToolStripButton()
        Me.tbSaveFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tbtxtnchuky = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tbCboTypeInput = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tbtxtScalX = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.tbtxtScalY = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.tbtxtey = New System.Windows.Forms.ToolStripTextBox()
        Me.tbRun = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BangTgian = New CalviMex.Grid()
        Me.Column = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Bangdiem = New CalviMex.Grid()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MainMenu1.SuspendLayout()
        Me.tbToolBar.SuspendLayout()
        CType(Me.BangTgian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bangdiem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotac, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(787, 24)
        Me.MainMenu1.TabIndex = 14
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
        'txtMota
        '
        Me.txtMota.AcceptsReturn = True
        Me.txtMota.BackColor = System.Drawing.SystemColors.Window
        Me.txtMota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMota.Font = New System.Drawing.Font(".VnTime", 12.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMota.ForeColor = System.Drawing.Color.Blue
        Me.txtMota.Location = New System.Drawing.Point(4, 57)
        Me.txtMota.MaxLength = 0
        Me.txtMota.Name = "txtMota"
        Me.txtMota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMota.Size = New System.Drawing.Size(775, 27)
        Me.txtMota.TabIndex = 0
        Me.txtMota.Text = "Tªn c«ng tr×nh"
        '
        'tbToolBar
        '
        Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.tbtxtnchuky, Me.ToolStripSeparator2, Me.ToolStripLabel2, Me.tbCboTypeInput, Me.ToolStripLabel3, Me.tbtxtScalX, Me.ToolStripLabel4, Me.tbtxtScalY, Me.ToolStripLabel5, Me.tbtxtey, Me.tbRun})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 24)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(787, 25)
        Me.tbToolBar.TabIndex = 39
        Me.tbToolBar.Text = "ToolStrip1"
        '
        'tbNewFile
        '
        Me.tbNewFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNewFile.Image = CType(resources.GetObject("tbNewFile.Image"), System.Drawing.Image)
        Me.tbNewFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNewFile.Name = "tbNewFile"
        Me.tbNewFile.Size = New System.Drawing.Size(23, 22)
        Me.tbNewFile.Text = "New"
        Me.tbNewFile.ToolTipText = "Tạo tệp mới"
        '
        'tbOpenFile
        '
        Me.tbOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenFile.Image = CType(resources.GetObject("tbOpenFile.Image"), System.Drawing.Image)
        Me.tbOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenFile.Name = "tbOpenFile"
        Me.tbOpenFile.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenFile.Text = "Open"
        Me.tbOpenFile.ToolTipText = "Mở tệp"
        '
        'tbSaveFile
        '
        Me.tbSaveFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveFile.Image = CType(resources.GetObject("tbSaveFile.Image"), System.Drawing.Image)
        Me.tbSaveFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSaveFile.Name = "tbSaveFile"
        Me.tbSaveFile.Size = New System.Drawing.Size(23, 22)
        Me.tbSaveFile.Text = "Save"
        Me.tbSaveFile.ToolTipText = "Lưu tệp tin"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripLabel1.Text = "Số C.kỳ ="
        '
        'tbtxtnchuky
        '
        Me.tbtxtnchuky.AutoSize = False
        Me.tbtxtnchuky.Name = "tbtxtnchuky"
        Me.tbtxtnchuky.Size = New System.Drawing.Size(30, 20)
        Me.tbtxtnchuky.Text = "2"
        Me.tbtxtnchuky.ToolTipText = "Nhập số chu kỳ"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripLabel2.Text = "Nhập theo"
        '
        'tbCboTypeInput
        '
        Me.tbCboTypeInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbCboTypeInput.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.tbCboTypeInput.Items.AddRange(New Object() {"Độ cao (H)", "Độ lún (S)"})
        Me.tbCboTypeInput.Name = "tbCboTypeInput"
        Me.tbCboTypeInput.Size = New System.Drawing.Size(85, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripLabel3.Text = "Tỷ lệ X: 1/"
        '
        'tbtxtScalX
        '
        Me.tbtxtScalX.Name = "tbtxtScalX"
        Me.tbtxtScalX.Size = New System.Drawing.Size(50, 25)
        Me.tbtxtScalX.Text = "1"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripLabel4.Text = "Tỷ lệ Y: 1/"
        '
        'tbtxtScalY
        '
        Me.tbtxtScalY.Name = "tbtxtScalY"
        Me.tbtxtScalY.Size = New System.Drawing.Size(50, 25)
        Me.tbtxtScalY.Text = "10"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripLabel5.Text = "Thang ghi"
        '
        'tbtxtey
        '
        Me.tbtxtey.Name = "tbtxtey"
        Me.tbtxtey.Size = New System.Drawing.Size(30, 25)
        Me.tbtxtey.Text = "10"
        '
        'tbRun
        '
        Me.tbRun.Image = CType(resources.GetObject("tbRun.Image"), System.Drawing.Image)
        Me.tbRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRun.Name = "tbRun"
        Me.tbRun.Size = New System.Drawing.Size(44, 22)
        Me.tbRun.Text = "Vẽ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 14)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Chu kỳ"
        '
        'BangTgian
        '
        Me.BangTgian.AllowDrop = True
        Me.BangTgian.AllowUserToOrderColumns = True
        Me.BangTgian.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BangTgian.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.BangTgian.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BangTgian.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column})
        Me.BangTgian.Location = New System.Drawing.Point(4, 90)
        Me.BangTgian.Name = "BangTgian"
        Me.BangTgian.RowHeadersWidth = 50
        Me.BangTgian.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangTgian.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.BangTgian.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.BangTgian.Size = New System.Drawing.Size(153, 386)
        Me.BangTgian.TabIndex = 42
        Me.BangTgian.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column
        '
        DataGridViewCellStyle1.NullValue = Nothing
        Me.Column.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column.HeaderText = "Column"
        Me.Column.Name = "Column"
        Me.Column.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column.Width = 80
        '
        'Bangdiem
        '
        Me.Bangdiem.AllowDrop = True
        Me.Bangdiem.AllowUserToOrderColumns = True
        Me.Bangdiem.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Bangdiem.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Bangdiem.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Bangdiem.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.Bangdiem.Location = New System.Drawing.Point(163, 90)
        Me.Bangdiem.Name = "Bangdiem"
        Me.Bangdiem.RowHeadersWidth = 50
        Me.Bangdiem.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bangdiem.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.Bangdiem.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Bangdiem.Size = New System.Drawing.Size(616, 386)
        Me.Bangdiem.TabIndex = 41
        Me.Bangdiem.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'frmBieudoLun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(787, 477)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BangTgian)
        Me.Controls.Add(Me.Bangdiem)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.txtMota)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(43, 74)
        Me.Name = "frmBieudoLun"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vẽ biểu đồ lún theo thời gian"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        CType(Me.BangTgian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bangdiem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtMota As System.Windows.Forms.TextBox
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbNewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbOpenFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbtxtnchuky As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbRun As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbCboTypeInput As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbtxtScalX As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbtxtScalY As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbtxtey As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Bangdiem As CalviMex.Grid
    Friend WithEvents BangTgian As CalviMex.Grid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
