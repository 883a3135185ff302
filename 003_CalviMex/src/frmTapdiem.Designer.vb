<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTapdiem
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboLop = New System.Windows.Forms.ComboBox
        Me.btChonLop = New System.Windows.Forms.Button
        Me.btTao = New System.Windows.Forms.Button
        Me.btThoat = New System.Windows.Forms.Button
        Me.lbThongbao = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lớp lấy điểm:"
        '
        'cboLop
        '
        Me.cboLop.FormattingEnabled = True
        Me.cboLop.Location = New System.Drawing.Point(100, 12)
        Me.cboLop.Name = "cboLop"
        Me.cboLop.Size = New System.Drawing.Size(150, 21)
        Me.cboLop.TabIndex = 1
        '
        'btChonLop
        '
        Me.btChonLop.Location = New System.Drawing.Point(256, 11)
        Me.btChonLop.Name = "btChonLop"
        Me.btChonLop.Size = New System.Drawing.Size(30, 23)
        Me.btChonLop.TabIndex = 2
        Me.btChonLop.Text = "..."
        Me.btChonLop.UseVisualStyleBackColor = True
        '
        'btTao
        '
        Me.btTao.Location = New System.Drawing.Point(100, 45)
        Me.btTao.Name = "btTao"
        Me.btTao.Size = New System.Drawing.Size(90, 23)
        Me.btTao.TabIndex = 3
        Me.btTao.Text = "Tạo tập điểm"
        Me.btTao.UseVisualStyleBackColor = True
        '
        'btThoat
        '
        Me.btThoat.Location = New System.Drawing.Point(196, 45)
        Me.btThoat.Name = "btThoat"
        Me.btThoat.Size = New System.Drawing.Size(90, 23)
        Me.btThoat.TabIndex = 4
        Me.btThoat.Text = "Thoát"
        Me.btThoat.UseVisualStyleBackColor = True
        '
        'lbThongbao
        '
        Me.lbThongbao.AutoSize = True
        Me.lbThongbao.Location = New System.Drawing.Point(12, 80)
        Me.lbThongbao.Name = "lbThongbao"
        Me.lbThongbao.Size = New System.Drawing.Size(0, 13)
        Me.lbThongbao.TabIndex = 5
        '
        'frmTapdiem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 105)
        Me.Controls.Add(Me.lbThongbao)
        Me.Controls.Add(Me.btThoat)
        Me.Controls.Add(Me.btTao)
        Me.Controls.Add(Me.btChonLop)
        Me.Controls.Add(Me.cboLop)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmTapdiem"
        Me.Text = "Xây dựng tập điểm bề mặt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboLop As System.Windows.Forms.ComboBox
    Friend WithEvents btChonLop As System.Windows.Forms.Button
    Friend WithEvents btTao As System.Windows.Forms.Button
    Friend WithEvents btThoat As System.Windows.Forms.Button
    Friend WithEvents lbThongbao As System.Windows.Forms.Label
End Class
