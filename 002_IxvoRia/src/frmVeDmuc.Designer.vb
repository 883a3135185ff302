<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVeDmuc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHz = New System.Windows.Forms.TextBox()
        Me.btVe = New System.Windows.Forms.Button()
        Me.btThoat = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Khoảng cao đều (m)"
        '
        'txtHz
        '
        Me.txtHz.Location = New System.Drawing.Point(190, 15)
        Me.txtHz.Name = "txtHz"
        Me.txtHz.Size = New System.Drawing.Size(90, 21)
        Me.txtHz.TabIndex = 1
        Me.txtHz.Text = "1"
        '
        'btVe
        '
        Me.btVe.Location = New System.Drawing.Point(96, 48)
        Me.btVe.Name = "btVe"
        Me.btVe.Size = New System.Drawing.Size(89, 25)
        Me.btVe.TabIndex = 2
        Me.btVe.Text = "Vẽ"
        Me.btVe.UseVisualStyleBackColor = True
        '
        'btThoat
        '
        Me.btThoat.Location = New System.Drawing.Point(191, 48)
        Me.btThoat.Name = "btThoat"
        Me.btThoat.Size = New System.Drawing.Size(89, 25)
        Me.btThoat.TabIndex = 3
        Me.btThoat.Text = "Thoát"
        Me.btThoat.UseVisualStyleBackColor = True
        '
        'frmVeDmuc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(296, 85)
        Me.Controls.Add(Me.btThoat)
        Me.Controls.Add(Me.btVe)
        Me.Controls.Add(Me.txtHz)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVeDmuc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vẽ đường đồng mức"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHz As System.Windows.Forms.TextBox
    Friend WithEvents btVe As System.Windows.Forms.Button
    Friend WithEvents btThoat As System.Windows.Forms.Button
End Class
