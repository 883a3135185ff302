<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKhungBD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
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
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKhungBD))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.CmdTP = New System.Windows.Forms.Button
		Me.CmdTD = New System.Windows.Forms.Button
		Me.CboTyleBD = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Command2 = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.txtXmax = New System.Windows.Forms.TextBox
		Me.txtYmax = New System.Windows.Forms.TextBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.txtXmin = New System.Windows.Forms.TextBox
		Me.txtYmin = New System.Windows.Forms.TextBox
		Me.Frame1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'CmdTP
		'
		Me.CmdTP.BackColor = System.Drawing.SystemColors.Control
		Me.CmdTP.BackgroundImage = CType(resources.GetObject("CmdTP.BackgroundImage"), System.Drawing.Image)
		Me.CmdTP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me.CmdTP.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdTP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdTP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdTP.Location = New System.Drawing.Point(9, 16)
		Me.CmdTP.Name = "CmdTP"
		Me.CmdTP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdTP.Size = New System.Drawing.Size(25, 21)
		Me.CmdTP.TabIndex = 42
		Me.ToolTip1.SetToolTip(Me.CmdTP, "Chỉ trên bản vẽ")
		Me.CmdTP.UseVisualStyleBackColor = False
		'
		'CmdTD
		'
		Me.CmdTD.BackColor = System.Drawing.SystemColors.Control
		Me.CmdTD.BackgroundImage = CType(resources.GetObject("CmdTD.BackgroundImage"), System.Drawing.Image)
		Me.CmdTD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
		Me.CmdTD.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdTD.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdTD.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdTD.Location = New System.Drawing.Point(12, 17)
		Me.CmdTD.Name = "CmdTD"
		Me.CmdTD.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdTD.Size = New System.Drawing.Size(25, 21)
		Me.CmdTD.TabIndex = 42
		Me.ToolTip1.SetToolTip(Me.CmdTD, "Chỉ trên bản vẽ")
		Me.CmdTD.UseVisualStyleBackColor = False
		'
		'CboTyleBD
		'
		Me.CboTyleBD.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.CboTyleBD.FormattingEnabled = True
		Me.CboTyleBD.Items.AddRange(New Object() {"1/200", "1/500", "1/1000", "1/2000", "1/5000"})
		Me.CboTyleBD.Location = New System.Drawing.Point(108, 133)
		Me.CboTyleBD.Name = "CboTyleBD"
		Me.CboTyleBD.Size = New System.Drawing.Size(71, 22)
		Me.CboTyleBD.TabIndex = 11
		Me.CboTyleBD.Text = "1/500"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(11, 136)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(91, 14)
		Me.Label3.TabIndex = 27
		Me.Label3.Text = "Chọn tỷ lệ bản đồ"
		'
		'Command2
		'
		Me.Command2.BackColor = System.Drawing.SystemColors.Control
		Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command2.Location = New System.Drawing.Point(293, 131)
		Me.Command2.Name = "Command2"
		Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command2.Size = New System.Drawing.Size(81, 24)
		Me.Command2.TabIndex = 15
		Me.Command2.Text = "&Bỏ qua"
		Me.Command2.UseVisualStyleBackColor = False
		'
		'Command1
		'
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(201, 131)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(81, 24)
		Me.Command1.TabIndex = 14
		Me.Command1.Text = "&Chèn khung"
		Me.Command1.UseVisualStyleBackColor = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.Command2)
		Me.Frame1.Controls.Add(Me.CboTyleBD)
		Me.Frame1.Controls.Add(Me.Command1)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.GroupBox2)
		Me.Frame1.Controls.Add(Me.GroupBox1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(10, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(388, 166)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Chọn thông số vị trí và kích thước khung"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label6)
		Me.GroupBox2.Controls.Add(Me.CmdTP)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.Label9)
		Me.GroupBox2.Controls.Add(Me.Label16)
		Me.GroupBox2.Controls.Add(Me.Label17)
		Me.GroupBox2.Controls.Add(Me.txtXmax)
		Me.GroupBox2.Controls.Add(Me.txtYmax)
		Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(201, 22)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(173, 103)
		Me.GroupBox2.TabIndex = 22
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Tọa độ khung góc trên, phải"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Location = New System.Drawing.Point(36, 20)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(80, 14)
		Me.Label6.TabIndex = 43
		Me.Label6.Text = "Chỉ trên bản vẽ"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(142, 47)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(23, 14)
		Me.Label1.TabIndex = 29
		Me.Label1.Text = "(m)"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(142, 71)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(23, 14)
		Me.Label9.TabIndex = 28
		Me.Label9.Text = "(m)"
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.BackColor = System.Drawing.SystemColors.Control
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(8, 46)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(17, 14)
		Me.Label16.TabIndex = 26
		Me.Label16.Text = "X:"
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.BackColor = System.Drawing.SystemColors.Control
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(8, 70)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(17, 14)
		Me.Label17.TabIndex = 25
		Me.Label17.Text = "Y:"
		'
		'txtXmax
		'
		Me.txtXmax.AcceptsReturn = True
		Me.txtXmax.BackColor = System.Drawing.SystemColors.Window
		Me.txtXmax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtXmax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtXmax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtXmax.Location = New System.Drawing.Point(30, 42)
		Me.txtXmax.MaxLength = 0
		Me.txtXmax.Name = "txtXmax"
		Me.txtXmax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtXmax.Size = New System.Drawing.Size(108, 20)
		Me.txtXmax.TabIndex = 5
		Me.txtXmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtYmax
		'
		Me.txtYmax.AcceptsReturn = True
		Me.txtYmax.BackColor = System.Drawing.SystemColors.Window
		Me.txtYmax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtYmax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtYmax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtYmax.Location = New System.Drawing.Point(30, 66)
		Me.txtYmax.MaxLength = 0
		Me.txtYmax.Name = "txtYmax"
		Me.txtYmax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtYmax.Size = New System.Drawing.Size(108, 20)
		Me.txtYmax.TabIndex = 6
		Me.txtYmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.CmdTD)
		Me.GroupBox1.Controls.Add(Me.Label13)
		Me.GroupBox1.Controls.Add(Me.Label14)
		Me.GroupBox1.Controls.Add(Me.Label8)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtXmin)
		Me.GroupBox1.Controls.Add(Me.txtYmin)
		Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(14, 22)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(173, 103)
		Me.GroupBox1.TabIndex = 21
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Tọa độ khung góc trái, dưới"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(39, 21)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(80, 14)
		Me.Label5.TabIndex = 43
		Me.Label5.Text = "Chỉ trên bản vẽ"
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(142, 47)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(23, 14)
		Me.Label13.TabIndex = 29
		Me.Label13.Text = "(m)"
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(142, 71)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(23, 14)
		Me.Label14.TabIndex = 28
		Me.Label14.Text = "(m)"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 46)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(17, 14)
		Me.Label8.TabIndex = 26
		Me.Label8.Text = "X:"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 70)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(17, 14)
		Me.Label4.TabIndex = 25
		Me.Label4.Text = "Y:"
		'
		'txtXmin
		'
		Me.txtXmin.AcceptsReturn = True
		Me.txtXmin.BackColor = System.Drawing.SystemColors.Window
		Me.txtXmin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtXmin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtXmin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtXmin.Location = New System.Drawing.Point(30, 42)
		Me.txtXmin.MaxLength = 0
		Me.txtXmin.Name = "txtXmin"
		Me.txtXmin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtXmin.Size = New System.Drawing.Size(108, 20)
		Me.txtXmin.TabIndex = 1
		Me.txtXmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtYmin
		'
		Me.txtYmin.AcceptsReturn = True
		Me.txtYmin.BackColor = System.Drawing.SystemColors.Window
		Me.txtYmin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtYmin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtYmin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtYmin.Location = New System.Drawing.Point(30, 66)
		Me.txtYmin.MaxLength = 0
		Me.txtYmin.Name = "txtYmin"
		Me.txtYmin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtYmin.Size = New System.Drawing.Size(108, 20)
		Me.txtYmin.TabIndex = 2
		Me.txtYmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'frmKhungBD
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(410, 184)
		Me.Controls.Add(Me.Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.Name = "frmKhungBD"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Chèn khung bản đồ"
		Me.TopMost = True
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents txtXmin As System.Windows.Forms.TextBox
	Public WithEvents txtYmin As System.Windows.Forms.TextBox
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents txtXmax As System.Windows.Forms.TextBox
	Public WithEvents txtYmax As System.Windows.Forms.TextBox
	Friend WithEvents CboTyleBD As System.Windows.Forms.ComboBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents CmdTP As System.Windows.Forms.Button
	Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents CmdTD As System.Windows.Forms.Button
End Class
