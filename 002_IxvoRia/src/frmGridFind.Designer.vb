<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGridFind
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGridFind))
        Me.btnFind = New System.Windows.Forms.Button
        Me.txtSearchTerm = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.chkFind = New System.Windows.Forms.CheckBox
        Me.chkFindCell = New System.Windows.Forms.CheckBox
        Me.btnFindNext = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(12, 80)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 21)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = "Tì&m"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'txtSearchTerm
        '
        Me.txtSearchTerm.Location = New System.Drawing.Point(65, 7)
        Me.txtSearchTerm.Name = "txtSearchTerm"
        Me.txtSearchTerm.Size = New System.Drawing.Size(223, 20)
        Me.txtSearchTerm.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Chuỗi tìm:"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(213, 80)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 21)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Bỏ qua"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkFind
        '
        Me.chkFind.AutoSize = True
        Me.chkFind.Location = New System.Drawing.Point(12, 35)
        Me.chkFind.Name = "chkFind"
        Me.chkFind.Size = New System.Drawing.Size(104, 17)
        Me.chkFind.TabIndex = 3
        Me.chkFind.Text = "Tìm từ đầu bảng"
        Me.chkFind.UseVisualStyleBackColor = True
        '
        'chkFindCell
        '
        Me.chkFindCell.AutoSize = True
        Me.chkFindCell.Location = New System.Drawing.Point(12, 58)
        Me.chkFindCell.Name = "chkFindCell"
        Me.chkFindCell.Size = New System.Drawing.Size(124, 17)
        Me.chkFindCell.TabIndex = 7
        Me.chkFindCell.Text = "Chuỗi tìm trong mỗi ô"
        Me.chkFindCell.UseVisualStyleBackColor = True
        '
        'btnFindNext
        '
        Me.btnFindNext.Location = New System.Drawing.Point(112, 80)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(75, 21)
        Me.btnFindNext.TabIndex = 8
        Me.btnFindNext.Text = "&Tìm tiếp"
        Me.btnFindNext.UseVisualStyleBackColor = True
        '
        'frmGridFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 109)
        Me.Controls.Add(Me.btnFindNext)
        Me.Controls.Add(Me.chkFindCell)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.chkFind)
        Me.Controls.Add(Me.txtSearchTerm)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGridFind"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tìm kiếm"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkFind As System.Windows.Forms.CheckBox
    Friend WithEvents chkFindCell As System.Windows.Forms.CheckBox
    Friend WithEvents btnFindNext As System.Windows.Forms.Button
    Public WithEvents txtSearchTerm As System.Windows.Forms.TextBox
End Class
