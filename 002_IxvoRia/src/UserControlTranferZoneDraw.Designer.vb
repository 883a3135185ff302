<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControlTranferZoneDraw
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GrpCu = New System.Windows.Forms.GroupBox()
        Me.CboMuichieucu = New System.Windows.Forms.ComboBox()
        Me.lbMCcu = New System.Windows.Forms.Label()
        Me.lbPhutcu = New System.Windows.Forms.Label()
        Me.cboKTtruccu = New System.Windows.Forms.ComboBox()
        Me.txtPhutcu = New System.Windows.Forms.TextBox()
        Me.lbKTcu = New System.Windows.Forms.Label()
        Me.lbDocu = New System.Windows.Forms.Label()
        Me.cboHecu = New System.Windows.Forms.ComboBox()
        Me.txtDocu = New System.Windows.Forms.TextBox()
        Me.GrpMoi = New System.Windows.Forms.GroupBox()
        Me.CboMuichieumoi = New System.Windows.Forms.ComboBox()
        Me.lbMCmoi = New System.Windows.Forms.Label()
        Me.lbPhutmoi = New System.Windows.Forms.Label()
        Me.cboKTtrucmoi = New System.Windows.Forms.ComboBox()
        Me.txtPhutmoi = New System.Windows.Forms.TextBox()
        Me.lbKTmoi = New System.Windows.Forms.Label()
        Me.lbDomoi = New System.Windows.Forms.Label()
        Me.cboHemoi = New System.Windows.Forms.ComboBox()
        Me.txtDomoi = New System.Windows.Forms.TextBox()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.GrpCu.SuspendLayout()
        Me.GrpMoi.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GrpCu
        '
        Me.GrpCu.BackColor = System.Drawing.SystemColors.Control
        Me.GrpCu.Controls.Add(Me.CboMuichieucu)
        Me.GrpCu.Controls.Add(Me.lbMCcu)
        Me.GrpCu.Controls.Add(Me.lbPhutcu)
        Me.GrpCu.Controls.Add(Me.cboKTtruccu)
        Me.GrpCu.Controls.Add(Me.txtPhutcu)
        Me.GrpCu.Controls.Add(Me.lbKTcu)
        Me.GrpCu.Controls.Add(Me.lbDocu)
        Me.GrpCu.Controls.Add(Me.cboHecu)
        Me.GrpCu.Controls.Add(Me.txtDocu)
        Me.GrpCu.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GrpCu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpCu.Location = New System.Drawing.Point(9, 9)
        Me.GrpCu.Name = "GrpCu"
        Me.GrpCu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrpCu.Size = New System.Drawing.Size(147, 148)
        Me.GrpCu.TabIndex = 5
        Me.GrpCu.TabStop = False
        Me.GrpCu.Text = "Hệ tọa độ bản vẽ hiện tại "
        '
        'CboMuichieucu
        '
        Me.CboMuichieucu.BackColor = System.Drawing.SystemColors.Window
        Me.CboMuichieucu.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboMuichieucu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMuichieucu.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieucu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboMuichieucu.Items.AddRange(New Object() {"3*", "6*"})
        Me.CboMuichieucu.Location = New System.Drawing.Point(72, 118)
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
        Me.lbMCcu.Location = New System.Drawing.Point(10, 121)
        Me.lbMCcu.Name = "lbMCcu"
        Me.lbMCcu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbMCcu.Size = New System.Drawing.Size(58, 17)
        Me.lbMCcu.TabIndex = 19
        Me.lbMCcu.Text = "Múi chiếu"
        '
        'lbPhutcu
        '
        Me.lbPhutcu.AutoSize = True
        Me.lbPhutcu.Location = New System.Drawing.Point(86, 95)
        Me.lbPhutcu.Name = "lbPhutcu"
        Me.lbPhutcu.Size = New System.Drawing.Size(28, 14)
        Me.lbPhutcu.TabIndex = 17
        Me.lbPhutcu.Text = "phút"
        '
        'cboKTtruccu
        '
        Me.cboKTtruccu.FormattingEnabled = True
        Me.cboKTtruccu.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Điện Biên", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP.HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Vũng Tầu", "Yên Bái"})
        Me.cboKTtruccu.Location = New System.Drawing.Point(6, 64)
        Me.cboKTtruccu.Name = "cboKTtruccu"
        Me.cboKTtruccu.Size = New System.Drawing.Size(115, 22)
        Me.cboKTtruccu.Sorted = True
        Me.cboKTtruccu.TabIndex = 15
        Me.cboKTtruccu.Text = "Hà Nội"
        '
        'txtPhutcu
        '
        Me.txtPhutcu.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhutcu.Location = New System.Drawing.Point(62, 92)
        Me.txtPhutcu.Name = "txtPhutcu"
        Me.txtPhutcu.Size = New System.Drawing.Size(22, 20)
        Me.txtPhutcu.TabIndex = 16
        Me.txtPhutcu.Text = "00"
        Me.txtPhutcu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbKTcu
        '
        Me.lbKTcu.AutoSize = True
        Me.lbKTcu.Location = New System.Drawing.Point(3, 47)
        Me.lbKTcu.Name = "lbKTcu"
        Me.lbKTcu.Size = New System.Drawing.Size(118, 14)
        Me.lbKTcu.TabIndex = 14
        Me.lbKTcu.Text = "Kinh tuyến trục Tỉnh,TP"
        '
        'lbDocu
        '
        Me.lbDocu.AutoSize = True
        Me.lbDocu.Location = New System.Drawing.Point(42, 95)
        Me.lbDocu.Name = "lbDocu"
        Me.lbDocu.Size = New System.Drawing.Size(19, 14)
        Me.lbDocu.TabIndex = 15
        Me.lbDocu.Text = "độ"
        '
        'cboHecu
        '
        Me.cboHecu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHecu.FormattingEnabled = True
        Me.cboHecu.Items.AddRange(New Object() {"WGS84 (XY)", "WGS84 (BL)", "VN2000 (XY)", "VN2000 (BL)", "WGS84 (XYH)", "WGS84 (BLH)", "VN2000 (XYH)", "VN2000 (BLH)"})
        Me.cboHecu.Location = New System.Drawing.Point(6, 19)
        Me.cboHecu.Name = "cboHecu"
        Me.cboHecu.Size = New System.Drawing.Size(115, 22)
        Me.cboHecu.TabIndex = 8
        '
        'txtDocu
        '
        Me.txtDocu.BackColor = System.Drawing.SystemColors.Window
        Me.txtDocu.Location = New System.Drawing.Point(6, 92)
        Me.txtDocu.Name = "txtDocu"
        Me.txtDocu.Size = New System.Drawing.Size(37, 20)
        Me.txtDocu.TabIndex = 14
        Me.txtDocu.Text = "105"
        Me.txtDocu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GrpMoi
        '
        Me.GrpMoi.BackColor = System.Drawing.SystemColors.Control
        Me.GrpMoi.Controls.Add(Me.CboMuichieumoi)
        Me.GrpMoi.Controls.Add(Me.lbMCmoi)
        Me.GrpMoi.Controls.Add(Me.lbPhutmoi)
        Me.GrpMoi.Controls.Add(Me.cboKTtrucmoi)
        Me.GrpMoi.Controls.Add(Me.txtPhutmoi)
        Me.GrpMoi.Controls.Add(Me.lbKTmoi)
        Me.GrpMoi.Controls.Add(Me.lbDomoi)
        Me.GrpMoi.Controls.Add(Me.cboHemoi)
        Me.GrpMoi.Controls.Add(Me.txtDomoi)
        Me.GrpMoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpMoi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpMoi.Location = New System.Drawing.Point(9, 160)
        Me.GrpMoi.Name = "GrpMoi"
        Me.GrpMoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrpMoi.Size = New System.Drawing.Size(147, 148)
        Me.GrpMoi.TabIndex = 14
        Me.GrpMoi.TabStop = False
        Me.GrpMoi.Text = "Hệ tọa độ bản vẽ mới"
        '
        'CboMuichieumoi
        '
        Me.CboMuichieumoi.BackColor = System.Drawing.SystemColors.Window
        Me.CboMuichieumoi.Cursor = System.Windows.Forms.Cursors.Default
        Me.CboMuichieumoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboMuichieumoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboMuichieumoi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CboMuichieumoi.Items.AddRange(New Object() {"3*", "6*"})
        Me.CboMuichieumoi.Location = New System.Drawing.Point(72, 118)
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
        Me.lbMCmoi.Location = New System.Drawing.Point(10, 121)
        Me.lbMCmoi.Name = "lbMCmoi"
        Me.lbMCmoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbMCmoi.Size = New System.Drawing.Size(58, 17)
        Me.lbMCmoi.TabIndex = 21
        Me.lbMCmoi.Text = "Múi chiếu"
        '
        'lbPhutmoi
        '
        Me.lbPhutmoi.AutoSize = True
        Me.lbPhutmoi.Location = New System.Drawing.Point(86, 95)
        Me.lbPhutmoi.Name = "lbPhutmoi"
        Me.lbPhutmoi.Size = New System.Drawing.Size(28, 14)
        Me.lbPhutmoi.TabIndex = 17
        Me.lbPhutmoi.Text = "phút"
        '
        'cboKTtrucmoi
        '
        Me.cboKTtrucmoi.FormattingEnabled = True
        Me.cboKTtrucmoi.Items.AddRange(New Object() {"An Giang", "Bắc Giang", "Bắc Kạn", "Bạc Liêu", "Bắc Ninh", "Bến Tre", "Bình Định", "Bình Dương", "Bình Phước", "Bình Thuận", "Cà Mau", "Cần Thơ", "Cao Bằng", "Đà Nẵng", "Đắc Lắc", "Điện Biên", "Đồng Nai", "Đồng Tháp", "Gia Lai", "Hà Giang", "Hà Nam", "Hà Nội", "Hà Tĩnh", "Hải Dương", "Hải Phòng", "Hoà Bình", "Hưng Yên", "Khánh Hoà", "Kiên Giang", "Kon Tum", "Lai Châu", "Lâm Đồng", "Lạng Sơn", "Lào Cai", "Long An", "Nam Định", "Nghệ An", "Ninh Bình", "Ninh Thuận", "Phú Thọ", "Phú Yên", "Quảng Bình", "Quảng Nam", "Quảng Ngãi", "Quảng Ninh", "Quảng Trị", "Sóc Trăng", "Sơn La", "Tây Ninh", "Thái Bình", "Thái Nguyên", "Thanh Hoá", "Tiền Giang", "TP.HCM", "Trà Vinh", "TT-Huế", "Tuyên Quang", "Vĩnh Long", "Vĩnh Phúc", "Vũng Tầu", "Yên Bái"})
        Me.cboKTtrucmoi.Location = New System.Drawing.Point(6, 64)
        Me.cboKTtrucmoi.Name = "cboKTtrucmoi"
        Me.cboKTtrucmoi.Size = New System.Drawing.Size(115, 22)
        Me.cboKTtrucmoi.Sorted = True
        Me.cboKTtrucmoi.TabIndex = 15
        Me.cboKTtrucmoi.Text = "Hà Nội"
        '
        'txtPhutmoi
        '
        Me.txtPhutmoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhutmoi.Location = New System.Drawing.Point(62, 92)
        Me.txtPhutmoi.Name = "txtPhutmoi"
        Me.txtPhutmoi.Size = New System.Drawing.Size(22, 20)
        Me.txtPhutmoi.TabIndex = 16
        Me.txtPhutmoi.Text = "00"
        Me.txtPhutmoi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbKTmoi
        '
        Me.lbKTmoi.AutoSize = True
        Me.lbKTmoi.Location = New System.Drawing.Point(3, 47)
        Me.lbKTmoi.Name = "lbKTmoi"
        Me.lbKTmoi.Size = New System.Drawing.Size(118, 14)
        Me.lbKTmoi.TabIndex = 14
        Me.lbKTmoi.Text = "Kinh tuyến trục Tỉnh,TP"
        '
        'lbDomoi
        '
        Me.lbDomoi.AutoSize = True
        Me.lbDomoi.Location = New System.Drawing.Point(42, 95)
        Me.lbDomoi.Name = "lbDomoi"
        Me.lbDomoi.Size = New System.Drawing.Size(19, 14)
        Me.lbDomoi.TabIndex = 15
        Me.lbDomoi.Text = "độ"
        '
        'cboHemoi
        '
        Me.cboHemoi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHemoi.FormattingEnabled = True
        Me.cboHemoi.Items.AddRange(New Object() {"WGS84 (XY)", "WGS84 (BL)", "VN2000 (XY)", "VN2000 (BL)", "WGS84 (XYH)", "WGS84 (BLH)", "VN2000 (XYH)", "VN2000 (BLH)"})
        Me.cboHemoi.Location = New System.Drawing.Point(6, 19)
        Me.cboHemoi.Name = "cboHemoi"
        Me.cboHemoi.Size = New System.Drawing.Size(115, 22)
        Me.cboHemoi.TabIndex = 8
        '
        'txtDomoi
        '
        Me.txtDomoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtDomoi.Location = New System.Drawing.Point(6, 92)
        Me.txtDomoi.Name = "txtDomoi"
        Me.txtDomoi.Size = New System.Drawing.Size(37, 20)
        Me.txtDomoi.TabIndex = 14
        Me.txtDomoi.Text = "105"
        Me.txtDomoi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(34, 329)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(89, 35)
        Me.Command1.TabIndex = 15
        Me.Command1.Text = "&Chuyển đổi"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.GrpMoi)
        Me.Frame1.Controls.Add(Me.GrpCu)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(165, 422)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'UserControlTranferZoneDraw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Frame1)
        Me.Name = "UserControlTranferZoneDraw"
        Me.Size = New System.Drawing.Size(197, 453)
        Me.GrpCu.ResumeLayout(False)
        Me.GrpCu.PerformLayout()
        Me.GrpMoi.ResumeLayout(False)
        Me.GrpMoi.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents GrpCu As System.Windows.Forms.GroupBox
    Public WithEvents CboMuichieucu As System.Windows.Forms.ComboBox
    Public WithEvents lbMCcu As System.Windows.Forms.Label
    Friend WithEvents lbPhutcu As System.Windows.Forms.Label
    Friend WithEvents txtPhutcu As System.Windows.Forms.TextBox
    Friend WithEvents lbKTcu As System.Windows.Forms.Label
    Friend WithEvents lbDocu As System.Windows.Forms.Label
    Friend WithEvents cboHecu As System.Windows.Forms.ComboBox
    Friend WithEvents txtDocu As System.Windows.Forms.TextBox
    Public WithEvents GrpMoi As System.Windows.Forms.GroupBox
    Public WithEvents CboMuichieumoi As System.Windows.Forms.ComboBox
    Public WithEvents lbMCmoi As System.Windows.Forms.Label
    Friend WithEvents lbPhutmoi As System.Windows.Forms.Label
    Friend WithEvents cboKTtrucmoi As System.Windows.Forms.ComboBox
    Friend WithEvents txtPhutmoi As System.Windows.Forms.TextBox
    Friend WithEvents lbKTmoi As System.Windows.Forms.Label
    Friend WithEvents lbDomoi As System.Windows.Forms.Label
    Friend WithEvents cboHemoi As System.Windows.Forms.ComboBox
    Friend WithEvents txtDomoi As System.Windows.Forms.TextBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Private WithEvents cboKTtruccu As System.Windows.Forms.ComboBox

End Class
