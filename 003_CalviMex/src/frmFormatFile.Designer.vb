<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormatFile
    Inherits System.Windows.Forms.Form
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
	Public WithEvents cmdRTF As System.Windows.Forms.Button
	Public WithEvents cmdText As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormatFile))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdRTF = New System.Windows.Forms.Button
        Me.cmdText = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdRTF
        '
        Me.cmdRTF.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRTF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRTF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRTF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRTF.Location = New System.Drawing.Point(152, 32)
        Me.cmdRTF.Name = "cmdRTF"
        Me.cmdRTF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRTF.Size = New System.Drawing.Size(113, 25)
        Me.cmdRTF.TabIndex = 1
        Me.cmdRTF.Text = "&Có định dạng"
        Me.cmdRTF.UseVisualStyleBackColor = False
        '
        'cmdText
        '
        Me.cmdText.BackColor = System.Drawing.SystemColors.Control
        Me.cmdText.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdText.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdText.Location = New System.Drawing.Point(16, 32)
        Me.cmdText.Name = "cmdText"
        Me.cmdText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdText.Size = New System.Drawing.Size(113, 25)
        Me.cmdText.TabIndex = 0
        Me.cmdText.Text = "&Không định dạng"
        Me.cmdText.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(273, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmFormatFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(280, 69)
        Me.Controls.Add(Me.cmdRTF)
        Me.Controls.Add(Me.cmdText)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormatFile"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Định dạng tệp tin"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
