<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegisterAutocad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegisterAutocad))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboAutoCADversion = New System.Windows.Forms.ComboBox()
        Me.btLoadAssemblies = New System.Windows.Forms.Button()
        Me.btExit = New System.Windows.Forms.Button()
        Me.btUnloadAssemblies = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(151, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Chọn phiên bản AutoCAD"
        '
        'cboAutoCADversion
        '
        Me.cboAutoCADversion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoCADversion.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAutoCADversion.FormattingEnabled = True
        Me.cboAutoCADversion.Items.AddRange(New Object() {"AutoCAD2007", "AutoCAD2008", "AutoCAD2009", "AutoCAD2010", "AutoCAD2011", "AutoCAD2012", "AutoCAD2013", "AutoCAD2014", "AutoCAD2015"})
        Me.cboAutoCADversion.Location = New System.Drawing.Point(173, 8)
        Me.cboAutoCADversion.Name = "cboAutoCADversion"
        Me.cboAutoCADversion.Size = New System.Drawing.Size(121, 24)
        Me.cboAutoCADversion.TabIndex = 2
        '
        'btLoadAssemblies
        '
        Me.btLoadAssemblies.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLoadAssemblies.Location = New System.Drawing.Point(15, 38)
        Me.btLoadAssemblies.Name = "btLoadAssemblies"
        Me.btLoadAssemblies.Size = New System.Drawing.Size(279, 45)
        Me.btLoadAssemblies.TabIndex = 0
        Me.btLoadAssemblies.Text = "Khởi tạo trên AutoCad"
        Me.btLoadAssemblies.UseVisualStyleBackColor = True
        '
        'btExit
        '
        Me.btExit.Location = New System.Drawing.Point(220, 89)
        Me.btExit.Name = "btExit"
        Me.btExit.Size = New System.Drawing.Size(73, 23)
        Me.btExit.TabIndex = 5
        Me.btExit.Text = "Thoát"
        Me.btExit.UseVisualStyleBackColor = True
        '
        'btUnloadAssemblies
        '
        Me.btUnloadAssemblies.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btUnloadAssemblies.Location = New System.Drawing.Point(15, 89)
        Me.btUnloadAssemblies.Name = "btUnloadAssemblies"
        Me.btUnloadAssemblies.Size = New System.Drawing.Size(100, 23)
        Me.btUnloadAssemblies.TabIndex = 6
        Me.btUnloadAssemblies.Text = "Hủy khởi tạo"
        Me.btUnloadAssemblies.UseVisualStyleBackColor = True
        '
        'frmRegisterAutocad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(305, 124)
        Me.Controls.Add(Me.btUnloadAssemblies)
        Me.Controls.Add(Me.cboAutoCADversion)
        Me.Controls.Add(Me.btExit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btLoadAssemblies)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRegisterAutocad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KHỞI TẠO TRÊN AUTOCAD"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboAutoCADversion As System.Windows.Forms.ComboBox
    Friend WithEvents btLoadAssemblies As System.Windows.Forms.Button
    Friend WithEvents btExit As System.Windows.Forms.Button
    Friend WithEvents btUnloadAssemblies As System.Windows.Forms.Button
End Class
