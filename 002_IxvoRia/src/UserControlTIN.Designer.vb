<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserControlTIN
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
        Me.btTaoLuoi = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        '
        'btTaoLuoi
        '
        Me.btTaoLuoi.Dock = System.Windows.Forms.DockStyle.Top
        Me.btTaoLuoi.Location = New System.Drawing.Point(0, 0)
        Me.btTaoLuoi.Name = "btTaoLuoi"
        Me.btTaoLuoi.Size = New System.Drawing.Size(220, 25)
        Me.btTaoLuoi.TabIndex = 0
        Me.btTaoLuoi.Text = "Tạo lưới tam giác"
        Me.btTaoLuoi.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 25)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(220, 275)
        Me.TreeView1.TabIndex = 1
        '
        'UserControlTIN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.btTaoLuoi)
        Me.Name = "UserControlTIN"
        Me.Size = New System.Drawing.Size(220, 300)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btTaoLuoi As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
End Class
