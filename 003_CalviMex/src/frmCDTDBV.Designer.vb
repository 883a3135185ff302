<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDTDBV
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
    Public WithEvents GrpCu As System.Windows.Forms.GroupBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCDTDBV))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.GrpMoi = New System.Windows.Forms.GroupBox
        Me.CboMuichieumoi = New System.Windows.Forms.ComboBox
        Me.lbMCmoi = New System.Windows.Forms.Label
        Me.lbPhutmoi = New System.Windows.Forms.Label
        Me.txtPhutmoi = New System.Windows.Forms.TextBox
        Me.lbDomoi = New System.Windows.Forms.Label
        Me.cboHemoi = New System.Windows.Forms.ComboBox
        Me.txtDomoi = New System.Windows.Forms.TextBox
        Me.GrpCu = New System.Windows.Forms.GroupBox
        Me.CboMuichieucu = New System.Windows.Forms.ComboBox
        Me.lbMCcu = New System.Windows.Forms.Label
        Me.lbPhutcu = New System.Windows.Forms.Label
        Me.txtPhutcu = New System.Windows.Forms.TextBox
        Me.lbDocu = New System.Windows.Forms.Label
        Me.cboHecu = New System.Windows.Forms.ComboBox
        Me.txtDocu = New System.Windows.Forms.TextBox
        Me.Table1 = New CalviMex.Grid
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.optTSBTNMT = New System.Windows.Forms.RadioButton
        Me.optQD05 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        Me.GrpMoi.SuspendLayout()
        Me.GrpCu.SuspendLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 322)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(450, 17)
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.GrpMoi)
        Me.Frame1.Controls.Add(Me.GrpCu)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 12)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(291, 162)
        Me.Frame1.TabIndex = 1
        Me.Frame1.TabStop = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(192, 125)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(89, 25)
        Me.Command1.TabIndex = 15
        Me.Command1.Text = "&Chuyển đổi"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'GrpMoi
        '
        Me.GrpMoi.BackColor = System.Drawing.SystemColors.Control
        Me.GrpMoi.Controls.Add(Me.CboMuichieumoi)
        Me.GrpMoi.Controls.Add(Me.lbMCmoi)
        Me.GrpMoi.Controls.Add(Me.lbPhutmoi)
        Me.GrpMoi.Controls.Add(Me.txtPhutmoi)
        Me.GrpMoi.Controls.Add(Me.lbDomoi)
        Me.GrpMoi.Controls.Add(Me.cboHemoi)
        Me.GrpMoi.Controls.Add(Me.txtDomoi)
        Me.GrpMoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMoi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpMoi.Location = New System.Drawing.Point(148, 9)
        Me.GrpMoi.Name = "GrpMoi"
        Me.GrpMoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrpMoi.Size = New System.Drawing.Size(133, 110)
        Me.GrpMoi.TabIndex = 14
        Me.GrpMoi.TabStop = False
        Me.GrpMoi.Text = "Hệ tọa độ mới"
        '
        'CboMuichieumoi
        '
        Me.CboMuichieumoi.BackColor = System.Drawing.SystemColors.Window
        Me.CboMuichieumoi.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboMuichieumoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMuichieumoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieumoi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboMuichieumoi.Items.AddRange(New Object() {"3*", "6*"})
        Me.CboMuichieumoi.Location = New System.Drawing.Point(72, 79)
        Me.CboMuichieumoi.Name = "CboMuichieumoi"
        Me.CboMuichieumoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboMuichieumoi.Size = New System.Drawing.Size(49, 22)
        Me.CboMuichieumoi.TabIndex = 20
        '
        'lbMCmoi
        '
        Me.lbMCmoi.BackColor = System.Drawing.SystemColors.Control
        Me.lbMCmoi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbMCmoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMCmoi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbMCmoi.Location = New System.Drawing.Point(10, 82)
        Me.lbMCmoi.Name = "lbMCmoi"
        Me.lbMCmoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbMCmoi.Size = New System.Drawing.Size(58, 17)
        Me.lbMCmoi.TabIndex = 21
        Me.lbMCmoi.Text = "Múi chiếu"
        '
        'lbPhutmoi
        '
        Me.lbPhutmoi.AutoSize = True
        Me.lbPhutmoi.Location = New System.Drawing.Point(86, 56)
        Me.lbPhutmoi.Name = "lbPhutmoi"
        Me.lbPhutmoi.Size = New System.Drawing.Size(28, 14)
        Me.lbPhutmoi.TabIndex = 17
        Me.lbPhutmoi.Text = "phút"
        '
        'txtPhutmoi
        '
        Me.txtPhutmoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhutmoi.Location = New System.Drawing.Point(62, 53)
        Me.txtPhutmoi.Name = "txtPhutmoi"
        Me.txtPhutmoi.Size = New System.Drawing.Size(22, 20)
        Me.txtPhutmoi.TabIndex = 16
        Me.txtPhutmoi.Text = "30"
        Me.txtPhutmoi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbDomoi
        '
        Me.lbDomoi.AutoSize = True
        Me.lbDomoi.Location = New System.Drawing.Point(42, 56)
        Me.lbDomoi.Name = "lbDomoi"
        Me.lbDomoi.Size = New System.Drawing.Size(19, 14)
        Me.lbDomoi.TabIndex = 15
        Me.lbDomoi.Text = "độ"
        '
        'cboHemoi
        '
        Me.cboHemoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHemoi.FormattingEnabled = True
        Me.cboHemoi.Items.AddRange(New Object() {"WGS84", "VN2000"})
        Me.cboHemoi.Location = New System.Drawing.Point(6, 19)
        Me.cboHemoi.Name = "cboHemoi"
        Me.cboHemoi.Size = New System.Drawing.Size(115, 22)
        Me.cboHemoi.TabIndex = 8
        '
        'txtDomoi
        '
        Me.txtDomoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtDomoi.Location = New System.Drawing.Point(6, 53)
        Me.txtDomoi.Name = "txtDomoi"
        Me.txtDomoi.Size = New System.Drawing.Size(37, 20)
        Me.txtDomoi.TabIndex = 14
        Me.txtDomoi.Text = "105"
        Me.txtDomoi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GrpCu
        '
        Me.GrpCu.BackColor = System.Drawing.SystemColors.Control
        Me.GrpCu.Controls.Add(Me.CboMuichieucu)
        Me.GrpCu.Controls.Add(Me.lbMCcu)
        Me.GrpCu.Controls.Add(Me.lbPhutcu)
        Me.GrpCu.Controls.Add(Me.txtPhutcu)
        Me.GrpCu.Controls.Add(Me.lbDocu)
        Me.GrpCu.Controls.Add(Me.cboHecu)
        Me.GrpCu.Controls.Add(Me.txtDocu)
        Me.GrpCu.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GrpCu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpCu.Location = New System.Drawing.Point(9, 9)
        Me.GrpCu.Name = "GrpCu"
        Me.GrpCu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrpCu.Size = New System.Drawing.Size(133, 106)
        Me.GrpCu.TabIndex = 5
        Me.GrpCu.TabStop = False
        Me.GrpCu.Text = "Hệ tọa độ cũ"
        '
        'CboMuichieucu
        '
        Me.CboMuichieucu.BackColor = System.Drawing.SystemColors.Window
        Me.CboMuichieucu.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboMuichieucu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMuichieucu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieucu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboMuichieucu.Items.AddRange(New Object() {"3*", "6*"})
        Me.CboMuichieucu.Location = New System.Drawing.Point(72, 77)
        Me.CboMuichieucu.Name = "CboMuichieucu"
        Me.CboMuichieucu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboMuichieucu.Size = New System.Drawing.Size(49, 22)
        Me.CboMuichieucu.TabIndex = 18
        '
        'lbMCcu
        '
        Me.lbMCcu.BackColor = System.Drawing.SystemColors.Control
        Me.lbMCcu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbMCcu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMCcu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbMCcu.Location = New System.Drawing.Point(10, 80)
        Me.lbMCcu.Name = "lbMCcu"
        Me.lbMCcu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbMCcu.Size = New System.Drawing.Size(58, 17)
        Me.lbMCcu.TabIndex = 19
        Me.lbMCcu.Text = "Múi chiếu"
        '
        'lbPhutcu
        '
        Me.lbPhutcu.AutoSize = True
        Me.lbPhutcu.Location = New System.Drawing.Point(86, 54)
        Me.lbPhutcu.Name = "lbPhutcu"
        Me.lbPhutcu.Size = New System.Drawing.Size(28, 14)
        Me.lbPhutcu.TabIndex = 17
        Me.lbPhutcu.Text = "phút"
        '
        'txtPhutcu
        '
        Me.txtPhutcu.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhutcu.Location = New System.Drawing.Point(62, 51)
        Me.txtPhutcu.Name = "txtPhutcu"
        Me.txtPhutcu.Size = New System.Drawing.Size(22, 20)
        Me.txtPhutcu.TabIndex = 16
        Me.txtPhutcu.Text = "00"
        Me.txtPhutcu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbDocu
        '
        Me.lbDocu.AutoSize = True
        Me.lbDocu.Location = New System.Drawing.Point(42, 54)
        Me.lbDocu.Name = "lbDocu"
        Me.lbDocu.Size = New System.Drawing.Size(19, 14)
        Me.lbDocu.TabIndex = 15
        Me.lbDocu.Text = "độ"
        '
        'cboHecu
        '
        Me.cboHecu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHecu.FormattingEnabled = True
        Me.cboHecu.Items.AddRange(New Object() {"WGS84", "VN2000"})
        Me.cboHecu.Location = New System.Drawing.Point(6, 19)
        Me.cboHecu.Name = "cboHecu"
        Me.cboHecu.Size = New System.Drawing.Size(115, 22)
        Me.cboHecu.TabIndex = 8
        '
        'txtDocu
        '
        Me.txtDocu.BackColor = System.Drawing.SystemColors.Window
        Me.txtDocu.Location = New System.Drawing.Point(6, 51)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(37, 20)
        Me.txtDocu.TabIndex = 14
        Me.txtDocu.Text = "105"
        Me.txtDocu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Table1
        '
        Me.Table1.AllowDrop = True
        Me.Table1.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Table1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Table1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Table1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Table1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.Table1.Location = New System.Drawing.Point(8, 189)
        Me.Table1.Name = "Table1"
        Me.Table1.RowHeadersWidth = 60
        Me.Table1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.Table1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Table1.Size = New System.Drawing.Size(291, 124)
        Me.Table1.TabIndex = 52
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column6
        '
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column7
        '
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'optTSBTNMT
        '
        Me.optTSBTNMT.AutoSize = True
        Me.optTSBTNMT.Location = New System.Drawing.Point(317, 139)
        Me.optTSBTNMT.Name = "optTSBTNMT"
        Me.optTSBTNMT.Size = New System.Drawing.Size(62, 18)
        Me.optTSBTNMT.TabIndex = 56
        Me.optTSBTNMT.TabStop = True
        Me.optTSBTNMT.Text = "Geotool"
        Me.optTSBTNMT.UseVisualStyleBackColor = True
        '
        'optQD05
        '
        Me.optQD05.AutoSize = True
        Me.optQD05.Location = New System.Drawing.Point(317, 115)
        Me.optQD05.Name = "optQD05"
        Me.optQD05.Size = New System.Drawing.Size(120, 18)
        Me.optQD05.TabIndex = 55
        Me.optQD05.TabStop = True
        Me.optQD05.Text = "QĐ 05/2007/BTNMT"
        Me.optQD05.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(318, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 14)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Chọn tham số tính chuyển"
        '
        'frmCDTDBV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(450, 339)
        Me.Controls.Add(Me.optTSBTNMT)
        Me.Controls.Add(Me.optQD05)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Table1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(43, 74)
        Me.MaximizeBox = False
        Me.Name = "frmCDTDBV"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chuyển đổi hệ toạ độ bản vẽ"
        Me.Frame1.ResumeLayout(False)
        Me.GrpMoi.ResumeLayout(False)
        Me.GrpMoi.PerformLayout()
        Me.GrpCu.ResumeLayout(False)
        Me.GrpCu.PerformLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
    Friend WithEvents cboHecu As System.Windows.Forms.ComboBox
    Friend WithEvents lbPhutcu As System.Windows.Forms.Label
    Friend WithEvents txtPhutcu As System.Windows.Forms.TextBox
    Friend WithEvents lbDocu As System.Windows.Forms.Label
    Friend WithEvents txtDocu As System.Windows.Forms.TextBox
    Public WithEvents GrpMoi As System.Windows.Forms.GroupBox
    Friend WithEvents lbPhutmoi As System.Windows.Forms.Label
    Friend WithEvents txtPhutmoi As System.Windows.Forms.TextBox
    Friend WithEvents lbDomoi As System.Windows.Forms.Label
    Friend WithEvents cboHemoi As System.Windows.Forms.ComboBox
    Friend WithEvents txtDomoi As System.Windows.Forms.TextBox
    Public WithEvents CboMuichieucu As System.Windows.Forms.ComboBox
    Public WithEvents lbMCcu As System.Windows.Forms.Label
    Public WithEvents CboMuichieumoi As System.Windows.Forms.ComboBox
    Public WithEvents lbMCmoi As System.Windows.Forms.Label
    Public WithEvents Command1 As System.Windows.Forms.Button
    Friend WithEvents Table1 As Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents optTSBTNMT As System.Windows.Forms.RadioButton
    Friend WithEvents optQD05 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region
End Class
