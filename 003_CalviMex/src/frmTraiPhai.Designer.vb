<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraiPhai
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
	Public WithEvents CmdPhai As System.Windows.Forms.Button
	Public WithEvents CmdTrai As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraiPhai))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CmdPhai = New System.Windows.Forms.Button()
		Me.CmdTrai = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Image1 = New System.Windows.Forms.PictureBox()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'CmdPhai
		'
		Me.CmdPhai.BackColor = System.Drawing.SystemColors.Control
		Me.CmdPhai.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdPhai.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdPhai.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdPhai.Location = New System.Drawing.Point(147, 63)
		Me.CmdPhai.Name = "CmdPhai"
		Me.CmdPhai.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdPhai.Size = New System.Drawing.Size(78, 29)
		Me.CmdPhai.TabIndex = 1
		Me.CmdPhai.Text = "Bên phải"
		Me.CmdPhai.UseVisualStyleBackColor = False
		'
		'CmdTrai
		'
		Me.CmdTrai.BackColor = System.Drawing.SystemColors.Control
		Me.CmdTrai.Cursor = System.Windows.Forms.Cursors.Default
		Me.CmdTrai.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CmdTrai.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CmdTrai.Location = New System.Drawing.Point(28, 63)
		Me.CmdTrai.Name = "CmdTrai"
		Me.CmdTrai.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CmdTrai.Size = New System.Drawing.Size(78, 29)
		Me.CmdTrai.TabIndex = 0
		Me.CmdTrai.Text = "Bên trái"
		Me.CmdTrai.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(233, 49)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "Label1"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Image1
		'
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(112, 70)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(32, 32)
		Me.Image1.TabIndex = 3
		Me.Image1.TabStop = False
		'
		'frmTraiPhai
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(251, 106)
		Me.Controls.Add(CmdPhai)
		Me.Controls.Add(CmdTrai)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Image1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmTraiPhai"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Xác định vị trí điểm"
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
