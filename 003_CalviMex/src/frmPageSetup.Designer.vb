<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPageSetup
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
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents txtDuoi As System.Windows.Forms.TextBox
    Public WithEvents txtTren As System.Windows.Forms.TextBox
    Public WithEvents txtTrai As System.Windows.Forms.TextBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPageSetup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Command2 = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.VScrollBarBottom = New System.Windows.Forms.VScrollBar
        Me.VScrollBarRight = New System.Windows.Forms.VScrollBar
        Me.VScrollBarTop = New System.Windows.Forms.VScrollBar
        Me.VScrollBarLeft = New System.Windows.Forms.VScrollBar
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPhai = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDuoi = New System.Windows.Forms.TextBox
        Me.txtTren = New System.Windows.Forms.TextBox
        Me.txtTrai = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optNgang = New System.Windows.Forms.RadioButton
        Me.optDung = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboPaperSize = New System.Windows.Forms.ComboBox
        Me.PicDung = New System.Windows.Forms.PictureBox
        Me.PicNgang = New System.Windows.Forms.PictureBox
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicDung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicNgang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(262, 314)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(81, 25)
        Me.Command2.TabIndex = 25
        Me.Command2.Text = "&Bỏ qua"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(171, 314)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(81, 25)
        Me.Command1.TabIndex = 20
        Me.Command1.Text = "&Cập nhật"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.VScrollBarBottom)
        Me.Frame1.Controls.Add(Me.VScrollBarRight)
        Me.Frame1.Controls.Add(Me.VScrollBarTop)
        Me.Frame1.Controls.Add(Me.VScrollBarLeft)
        Me.Frame1.Controls.Add(Me.Label12)
        Me.Frame1.Controls.Add(Me.Label11)
        Me.Frame1.Controls.Add(Me.txtPhai)
        Me.Frame1.Controls.Add(Me.Label10)
        Me.Frame1.Controls.Add(Me.Label9)
        Me.Frame1.Controls.Add(Me.txtDuoi)
        Me.Frame1.Controls.Add(Me.txtTren)
        Me.Frame1.Controls.Add(Me.txtTrai)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(138, 222)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(205, 82)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Căn lề (mm)"
        '
        'VScrollBarBottom
        '
        Me.VScrollBarBottom.LargeChange = 1
        Me.VScrollBarBottom.Location = New System.Drawing.Point(171, 52)
        Me.VScrollBarBottom.Maximum = 0
        Me.VScrollBarBottom.Minimum = -100
        Me.VScrollBarBottom.Name = "VScrollBarBottom"
        Me.VScrollBarBottom.Size = New System.Drawing.Size(21, 16)
        Me.VScrollBarBottom.TabIndex = 42
        Me.VScrollBarBottom.Value = -15
        '
        'VScrollBarRight
        '
        Me.VScrollBarRight.LargeChange = 1
        Me.VScrollBarRight.Location = New System.Drawing.Point(171, 22)
        Me.VScrollBarRight.Maximum = 0
        Me.VScrollBarRight.Minimum = -100
        Me.VScrollBarRight.Name = "VScrollBarRight"
        Me.VScrollBarRight.Size = New System.Drawing.Size(21, 16)
        Me.VScrollBarRight.TabIndex = 41
        Me.VScrollBarRight.Value = -15
        '
        'VScrollBarTop
        '
        Me.VScrollBarTop.LargeChange = 1
        Me.VScrollBarTop.Location = New System.Drawing.Point(74, 52)
        Me.VScrollBarTop.Maximum = 0
        Me.VScrollBarTop.Minimum = -100
        Me.VScrollBarTop.Name = "VScrollBarTop"
        Me.VScrollBarTop.Size = New System.Drawing.Size(21, 16)
        Me.VScrollBarTop.TabIndex = 40
        Me.VScrollBarTop.Value = -15
        '
        'VScrollBarLeft
        '
        Me.VScrollBarLeft.LargeChange = 1
        Me.VScrollBarLeft.Location = New System.Drawing.Point(74, 22)
        Me.VScrollBarLeft.Maximum = 0
        Me.VScrollBarLeft.Minimum = -100
        Me.VScrollBarLeft.Name = "VScrollBarLeft"
        Me.VScrollBarLeft.Size = New System.Drawing.Size(21, 16)
        Me.VScrollBarLeft.TabIndex = 39
        Me.VScrollBarLeft.Value = -25
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(102, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(33, 17)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "Dưới"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(103, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(27, 17)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Phải"
        '
        'txtPhai
        '
        Me.txtPhai.AcceptsReturn = True
        Me.txtPhai.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhai.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhai.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPhai.Location = New System.Drawing.Point(137, 20)
        Me.txtPhai.MaxLength = 0
        Me.txtPhai.Name = "txtPhai"
        Me.txtPhai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhai.Size = New System.Drawing.Size(56, 20)
        Me.txtPhai.TabIndex = 36
        Me.txtPhai.Text = "15"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(7, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(31, 17)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Trên"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(27, 17)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Trái"
        '
        'txtDuoi
        '
        Me.txtDuoi.AcceptsReturn = True
        Me.txtDuoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtDuoi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDuoi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuoi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDuoi.Location = New System.Drawing.Point(137, 50)
        Me.txtDuoi.MaxLength = 0
        Me.txtDuoi.Name = "txtDuoi"
        Me.txtDuoi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDuoi.Size = New System.Drawing.Size(56, 20)
        Me.txtDuoi.TabIndex = 23
        Me.txtDuoi.Text = "15"
        '
        'txtTren
        '
        Me.txtTren.AcceptsReturn = True
        Me.txtTren.BackColor = System.Drawing.SystemColors.Window
        Me.txtTren.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTren.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTren.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTren.Location = New System.Drawing.Point(41, 50)
        Me.txtTren.MaxLength = 0
        Me.txtTren.Name = "txtTren"
        Me.txtTren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTren.Size = New System.Drawing.Size(56, 20)
        Me.txtTren.TabIndex = 2
        Me.txtTren.Text = "15"
        '
        'txtTrai
        '
        Me.txtTrai.AcceptsReturn = True
        Me.txtTrai.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrai.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrai.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrai.Location = New System.Drawing.Point(41, 20)
        Me.txtTrai.MaxLength = 0
        Me.txtTrai.Name = "txtTrai"
        Me.txtTrai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrai.Size = New System.Drawing.Size(56, 20)
        Me.txtTrai.TabIndex = 1
        Me.txtTrai.Text = "25"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.optNgang)
        Me.GroupBox1.Controls.Add(Me.optDung)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(12, 222)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(116, 82)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Xoay trang"
        '
        'optNgang
        '
        Me.optNgang.AutoSize = True
        Me.optNgang.Location = New System.Drawing.Point(13, 51)
        Me.optNgang.Name = "optNgang"
        Me.optNgang.Size = New System.Drawing.Size(85, 18)
        Me.optNgang.TabIndex = 1
        Me.optNgang.Text = "Chiều ngang"
        Me.optNgang.UseVisualStyleBackColor = True
        '
        'optDung
        '
        Me.optDung.AutoSize = True
        Me.optDung.Checked = True
        Me.optDung.Location = New System.Drawing.Point(13, 22)
        Me.optDung.Name = "optDung"
        Me.optDung.Size = New System.Drawing.Size(73, 18)
        Me.optDung.TabIndex = 0
        Me.optDung.TabStop = True
        Me.optDung.Text = "Chiều dọc"
        Me.optDung.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.cboPaperSize)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(331, 82)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Chọn trang in"
        '
        'cboPaperSize
        '
        Me.cboPaperSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboPaperSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPaperSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPaperSize.Location = New System.Drawing.Point(167, 38)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPaperSize.Size = New System.Drawing.Size(152, 22)
        Me.cboPaperSize.Sorted = True
        Me.cboPaperSize.TabIndex = 35
        '
        'PicDung
        '
        Me.PicDung.Image = CType(resources.GetObject("PicDung.Image"), System.Drawing.Image)
        Me.PicDung.Location = New System.Drawing.Point(137, 14)
        Me.PicDung.Name = "PicDung"
        Me.PicDung.Size = New System.Drawing.Size(74, 105)
        Me.PicDung.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicDung.TabIndex = 38
        Me.PicDung.TabStop = False
        '
        'PicNgang
        '
        Me.PicNgang.Image = CType(resources.GetObject("PicNgang.Image"), System.Drawing.Image)
        Me.PicNgang.Location = New System.Drawing.Point(121, 30)
        Me.PicNgang.Name = "PicNgang"
        Me.PicNgang.Size = New System.Drawing.Size(106, 76)
        Me.PicNgang.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicNgang.TabIndex = 37
        Me.PicNgang.TabStop = False
        Me.PicNgang.Visible = False
        '
        'frmPageSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(357, 351)
        Me.Controls.Add(Me.PicDung)
        Me.Controls.Add(Me.PicNgang)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPageSetup"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thiết lập trang in"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PicDung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicNgang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtPhai As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDung As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optNgang As System.Windows.Forms.RadioButton
    Public WithEvents cboPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents PicNgang As System.Windows.Forms.PictureBox
    Friend WithEvents PicDung As System.Windows.Forms.PictureBox
    Friend WithEvents VScrollBarLeft As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarTop As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarBottom As System.Windows.Forms.VScrollBar
    Friend WithEvents VScrollBarRight As System.Windows.Forms.VScrollBar
#End Region
End Class
