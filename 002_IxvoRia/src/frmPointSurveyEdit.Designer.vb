<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPointSurveyEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPointSurveyEdit))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPointName = New System.Windows.Forms.TextBox()
        Me.txtPointHeight = New System.Windows.Forms.TextBox()
        Me.txtPointPcode = New System.Windows.Forms.TextBox()
        Me.btPointSelect = New System.Windows.Forms.Button()
        Me.btPointUpdate = New System.Windows.Forms.Button()
        Me.btPointExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tên điểm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Cao độ điểm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Mã điểm"
        '
        'txtPointName
        '
        Me.txtPointName.Location = New System.Drawing.Point(97, 13)
        Me.txtPointName.Name = "txtPointName"
        Me.txtPointName.Size = New System.Drawing.Size(94, 21)
        Me.txtPointName.TabIndex = 3
        '
        'txtPointHeight
        '
        Me.txtPointHeight.Location = New System.Drawing.Point(97, 40)
        Me.txtPointHeight.Name = "txtPointHeight"
        Me.txtPointHeight.Size = New System.Drawing.Size(94, 21)
        Me.txtPointHeight.TabIndex = 4
        '
        'txtPointPcode
        '
        Me.txtPointPcode.Location = New System.Drawing.Point(97, 67)
        Me.txtPointPcode.Name = "txtPointPcode"
        Me.txtPointPcode.Size = New System.Drawing.Size(94, 21)
        Me.txtPointPcode.TabIndex = 5
        '
        'btPointSelect
        '
        Me.btPointSelect.Location = New System.Drawing.Point(203, 9)
        Me.btPointSelect.Name = "btPointSelect"
        Me.btPointSelect.Size = New System.Drawing.Size(89, 25)
        Me.btPointSelect.TabIndex = 6
        Me.btPointSelect.Text = "Chọn điểm"
        Me.btPointSelect.UseVisualStyleBackColor = True
        '
        'btPointUpdate
        '
        Me.btPointUpdate.Location = New System.Drawing.Point(203, 38)
        Me.btPointUpdate.Name = "btPointUpdate"
        Me.btPointUpdate.Size = New System.Drawing.Size(89, 25)
        Me.btPointUpdate.TabIndex = 7
        Me.btPointUpdate.Text = "Cập nhật"
        Me.btPointUpdate.UseVisualStyleBackColor = True
        '
        'btPointExit
        '
        Me.btPointExit.Location = New System.Drawing.Point(203, 66)
        Me.btPointExit.Name = "btPointExit"
        Me.btPointExit.Size = New System.Drawing.Size(89, 25)
        Me.btPointExit.TabIndex = 8
        Me.btPointExit.Text = "Thoát"
        Me.btPointExit.UseVisualStyleBackColor = True
        '
        'frmPointSurveyEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 101)
        Me.Controls.Add(Me.btPointExit)
        Me.Controls.Add(Me.btPointUpdate)
        Me.Controls.Add(Me.btPointSelect)
        Me.Controls.Add(Me.txtPointPcode)
        Me.Controls.Add(Me.txtPointHeight)
        Me.Controls.Add(Me.txtPointName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPointSurveyEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hiệu chỉnh điểm đo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPointName As System.Windows.Forms.TextBox
    Friend WithEvents txtPointHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtPointPcode As System.Windows.Forms.TextBox
    Friend WithEvents btPointSelect As System.Windows.Forms.Button
    Friend WithEvents btPointUpdate As System.Windows.Forms.Button
    Friend WithEvents btPointExit As System.Windows.Forms.Button
End Class
