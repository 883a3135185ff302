<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDTheoHuong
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
        Me.txtTep1 = New System.Windows.Forms.TextBox
        Me.btTep1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTep2 = New System.Windows.Forms.TextBox
        Me.btTep2 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPhuongvi = New System.Windows.Forms.TextBox
        Me.btTinh = New System.Windows.Forms.Button
        Me.btThoat = New System.Windows.Forms.Button
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tọa độ chu kỳ 1:"
        '
        'txtTep1
        '
        Me.txtTep1.Location = New System.Drawing.Point(130, 12)
        Me.txtTep1.Name = "txtTep1"
        Me.txtTep1.Size = New System.Drawing.Size(250, 20)
        Me.txtTep1.TabIndex = 1
        '
        'btTep1
        '
        Me.btTep1.Location = New System.Drawing.Point(386, 11)
        Me.btTep1.Name = "btTep1"
        Me.btTep1.Size = New System.Drawing.Size(30, 22)
        Me.btTep1.TabIndex = 2
        Me.btTep1.Text = "..."
        Me.btTep1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tọa độ chu kỳ 2:"
        '
        'txtTep2
        '
        Me.txtTep2.Location = New System.Drawing.Point(130, 38)
        Me.txtTep2.Name = "txtTep2"
        Me.txtTep2.Size = New System.Drawing.Size(250, 20)
        Me.txtTep2.TabIndex = 4
        '
        'btTep2
        '
        Me.btTep2.Location = New System.Drawing.Point(386, 37)
        Me.btTep2.Name = "btTep2"
        Me.btTep2.Size = New System.Drawing.Size(30, 22)
        Me.btTep2.TabIndex = 5
        Me.btTep2.Text = "..."
        Me.btTep2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Phương vị hướng (° ' ""):"
        '
        'txtPhuongvi
        '
        Me.txtPhuongvi.Location = New System.Drawing.Point(130, 64)
        Me.txtPhuongvi.Name = "txtPhuongvi"
        Me.txtPhuongvi.Size = New System.Drawing.Size(100, 20)
        Me.txtPhuongvi.TabIndex = 7
        Me.txtPhuongvi.Text = "0 00 00"
        '
        'btTinh
        '
        Me.btTinh.Location = New System.Drawing.Point(245, 95)
        Me.btTinh.Name = "btTinh"
        Me.btTinh.Size = New System.Drawing.Size(80, 23)
        Me.btTinh.TabIndex = 8
        Me.btTinh.Text = "Tính"
        Me.btTinh.UseVisualStyleBackColor = True
        '
        'btThoat
        '
        Me.btThoat.Location = New System.Drawing.Point(336, 95)
        Me.btThoat.Name = "btThoat"
        Me.btThoat.Size = New System.Drawing.Size(80, 23)
        Me.btThoat.TabIndex = 9
        Me.btThoat.Text = "Thoát"
        Me.btThoat.UseVisualStyleBackColor = True
        '
        'frmCDTheoHuong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 130)
        Me.Controls.Add(Me.btThoat)
        Me.Controls.Add(Me.btTinh)
        Me.Controls.Add(Me.txtPhuongvi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btTep2)
        Me.Controls.Add(Me.txtTep2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btTep1)
        Me.Controls.Add(Me.txtTep1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmCDTheoHuong"
        Me.Text = "Tính các thông số chuyển dịch theo hướng"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTep1 As System.Windows.Forms.TextBox
    Friend WithEvents btTep1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTep2 As System.Windows.Forms.TextBox
    Friend WithEvents btTep2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPhuongvi As System.Windows.Forms.TextBox
    Friend WithEvents btTinh As System.Windows.Forms.Button
    Friend WithEvents btThoat As System.Windows.Forms.Button
    Friend WithEvents dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
End Class
