<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbTen = New System.Windows.Forms.Label
        Me.lbVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lbTen
        '
        Me.lbTen.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTen.Location = New System.Drawing.Point(12, 30)
        Me.lbTen.Name = "lbTen"
        Me.lbTen.Size = New System.Drawing.Size(336, 40)
        Me.lbTen.TabIndex = 0
        Me.lbTen.Text = "CalviMex"
        Me.lbTen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbVersion
        '
        Me.lbVersion.Location = New System.Drawing.Point(12, 80)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.Size = New System.Drawing.Size(336, 20)
        Me.lbVersion.TabIndex = 1
        Me.lbVersion.Text = "Version"
        Me.lbVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(360, 130)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me.lbTen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CalviMex"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbTen As System.Windows.Forms.Label
    Friend WithEvents lbVersion As System.Windows.Forms.Label
End Class
