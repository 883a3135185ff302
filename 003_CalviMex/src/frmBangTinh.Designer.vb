<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBangTinh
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuMo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLuu = New System.Windows.Forms.ToolStripMenuItem
        Me.Bang1 = New CalviMex.Bang
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMo, Me.mnuLuu})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(600, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuMo
        '
        Me.mnuMo.Name = "mnuMo"
        Me.mnuMo.Size = New System.Drawing.Size(60, 20)
        Me.mnuMo.Text = "&Mở tệp"
        '
        'mnuLuu
        '
        Me.mnuLuu.Name = "mnuLuu"
        Me.mnuLuu.Size = New System.Drawing.Size(60, 20)
        Me.mnuLuu.Text = "&Lưu tệp"
        '
        'Bang1
        '
        Me.Bang1.AllowUserToOrderColumns = True
        Me.Bang1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Bang1.Location = New System.Drawing.Point(0, 24)
        Me.Bang1.Name = "Bang1"
        Me.Bang1.Size = New System.Drawing.Size(600, 376)
        Me.Bang1.TabIndex = 1
        '
        'frmBangTinh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.Bang1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmBangTinh"
        Me.Text = "Chuyển đổi định dạng file"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuMo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLuu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bang1 As CalviMex.Bang
    Friend WithEvents dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
End Class
