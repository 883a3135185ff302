<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmACad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmACad))
        Me.lbLayers = New System.Windows.Forms.Label()
        Me.cbLayers = New System.Windows.Forms.ComboBox()
        Me.lbTextStyles = New System.Windows.Forms.Label()
        Me.cbTextStyles = New System.Windows.Forms.ComboBox()
        Me.lbBlocks = New System.Windows.Forms.Label()
        Me.cbBlocks = New System.Windows.Forms.ComboBox()
        Me.gbDwgInfo = New System.Windows.Forms.GroupBox()
        Me.cmdOpenDwg = New System.Windows.Forms.Button()
        Me.cmdGetTemplate = New System.Windows.Forms.Button()
        Me.cmdNewDwg = New System.Windows.Forms.Button()
        Me.tbTemplate = New System.Windows.Forms.TextBox()
        Me.lbTemplate = New System.Windows.Forms.Label()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.gbDwgInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbLayers
        '
        Me.lbLayers.AutoSize = True
        Me.lbLayers.Location = New System.Drawing.Point(12, 20)
        Me.lbLayers.Name = "lbLayers"
        Me.lbLayers.Size = New System.Drawing.Size(41, 13)
        Me.lbLayers.TabIndex = 0
        Me.lbLayers.Text = "Layers:"
        '
        'cbLayers
        '
        Me.cbLayers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLayers.FormattingEnabled = True
        Me.cbLayers.Location = New System.Drawing.Point(15, 36)
        Me.cbLayers.Name = "cbLayers"
        Me.cbLayers.Size = New System.Drawing.Size(187, 21)
        Me.cbLayers.TabIndex = 1
        '
        'lbTextStyles
        '
        Me.lbTextStyles.AutoSize = True
        Me.lbTextStyles.Location = New System.Drawing.Point(12, 62)
        Me.lbTextStyles.Name = "lbTextStyles"
        Me.lbTextStyles.Size = New System.Drawing.Size(59, 13)
        Me.lbTextStyles.TabIndex = 0
        Me.lbTextStyles.Text = "TextStyles:"
        '
        'cbTextStyles
        '
        Me.cbTextStyles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTextStyles.FormattingEnabled = True
        Me.cbTextStyles.Location = New System.Drawing.Point(15, 78)
        Me.cbTextStyles.Name = "cbTextStyles"
        Me.cbTextStyles.Size = New System.Drawing.Size(187, 21)
        Me.cbTextStyles.TabIndex = 1
        '
        'lbBlocks
        '
        Me.lbBlocks.AutoSize = True
        Me.lbBlocks.Location = New System.Drawing.Point(12, 105)
        Me.lbBlocks.Name = "lbBlocks"
        Me.lbBlocks.Size = New System.Drawing.Size(42, 13)
        Me.lbBlocks.TabIndex = 0
        Me.lbBlocks.Text = "Blocks:"
        '
        'cbBlocks
        '
        Me.cbBlocks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBlocks.FormattingEnabled = True
        Me.cbBlocks.Location = New System.Drawing.Point(15, 121)
        Me.cbBlocks.Name = "cbBlocks"
        Me.cbBlocks.Size = New System.Drawing.Size(187, 21)
        Me.cbBlocks.TabIndex = 1
        '
        'gbDwgInfo
        '
        Me.gbDwgInfo.Controls.Add(Me.cbLayers)
        Me.gbDwgInfo.Controls.Add(Me.cbBlocks)
        Me.gbDwgInfo.Controls.Add(Me.lbLayers)
        Me.gbDwgInfo.Controls.Add(Me.lbBlocks)
        Me.gbDwgInfo.Controls.Add(Me.lbTextStyles)
        Me.gbDwgInfo.Controls.Add(Me.cbTextStyles)
        Me.gbDwgInfo.Location = New System.Drawing.Point(12, 12)
        Me.gbDwgInfo.Name = "gbDwgInfo"
        Me.gbDwgInfo.Size = New System.Drawing.Size(214, 155)
        Me.gbDwgInfo.TabIndex = 2
        Me.gbDwgInfo.TabStop = False
        Me.gbDwgInfo.Text = "Một số thông tin từ bản vẽ hiện hành:"
        '
        'cmdOpenDwg
        '
        Me.cmdOpenDwg.Location = New System.Drawing.Point(118, 173)
        Me.cmdOpenDwg.Name = "cmdOpenDwg"
        Me.cmdOpenDwg.Size = New System.Drawing.Size(108, 31)
        Me.cmdOpenDwg.TabIndex = 3
        Me.cmdOpenDwg.Text = "Mở bản vẽ"
        Me.cmdOpenDwg.UseVisualStyleBackColor = True
        '
        'cmdGetTemplate
        '
        Me.cmdGetTemplate.Location = New System.Drawing.Point(193, 227)
        Me.cmdGetTemplate.Name = "cmdGetTemplate"
        Me.cmdGetTemplate.Size = New System.Drawing.Size(33, 25)
        Me.cmdGetTemplate.TabIndex = 3
        Me.cmdGetTemplate.Text = "<<"
        Me.cmdGetTemplate.UseVisualStyleBackColor = True
        '
        'cmdNewDwg
        '
        Me.cmdNewDwg.Location = New System.Drawing.Point(12, 173)
        Me.cmdNewDwg.Name = "cmdNewDwg"
        Me.cmdNewDwg.Size = New System.Drawing.Size(100, 31)
        Me.cmdNewDwg.TabIndex = 3
        Me.cmdNewDwg.Text = "Tạo bản vẽ mới"
        Me.cmdNewDwg.UseVisualStyleBackColor = True
        '
        'tbTemplate
        '
        Me.tbTemplate.Location = New System.Drawing.Point(12, 230)
        Me.tbTemplate.Name = "tbTemplate"
        Me.tbTemplate.ReadOnly = True
        Me.tbTemplate.Size = New System.Drawing.Size(175, 20)
        Me.tbTemplate.TabIndex = 4
        '
        'lbTemplate
        '
        Me.lbTemplate.AutoSize = True
        Me.lbTemplate.Location = New System.Drawing.Point(9, 214)
        Me.lbTemplate.Name = "lbTemplate"
        Me.lbTemplate.Size = New System.Drawing.Size(67, 13)
        Me.lbTemplate.TabIndex = 0
        Me.lbTemplate.Text = "Bản vẽ mẫu:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(255, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(54, 31)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Mở bản vẽ"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmACad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(321, 260)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.tbTemplate)
        Me.Controls.Add(Me.cmdGetTemplate)
        Me.Controls.Add(Me.cmdNewDwg)
        Me.Controls.Add(Me.lbTemplate)
        Me.Controls.Add(Me.cmdOpenDwg)
        Me.Controls.Add(Me.gbDwgInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmACad"
        Me.Text = "Thao tác với bản vẽ"
        Me.gbDwgInfo.ResumeLayout(False)
        Me.gbDwgInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbLayers As System.Windows.Forms.Label
    Friend WithEvents cbLayers As System.Windows.Forms.ComboBox
    Friend WithEvents lbTextStyles As System.Windows.Forms.Label
    Friend WithEvents cbTextStyles As System.Windows.Forms.ComboBox
    Friend WithEvents lbBlocks As System.Windows.Forms.Label
    Friend WithEvents cbBlocks As System.Windows.Forms.ComboBox
    Friend WithEvents gbDwgInfo As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOpenDwg As System.Windows.Forms.Button
    Friend WithEvents cmdGetTemplate As System.Windows.Forms.Button
    Friend WithEvents cmdNewDwg As System.Windows.Forms.Button
    Friend WithEvents tbTemplate As System.Windows.Forms.TextBox
    Friend WithEvents lbTemplate As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
