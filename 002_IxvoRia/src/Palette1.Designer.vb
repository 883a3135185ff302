<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Palette1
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
        Me.components = New System.ComponentModel.Container()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuBmdh = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuThemMoHinh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuDeleteTIN = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuXoaMoHinh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuDiemdo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuThemDiem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhapNtd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXoaHet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuItemDiemdo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuXoaDiem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuBmdh.SuspendLayout()
        Me.ContextMenuDeleteTIN.SuspendLayout()
        Me.ContextMenuDiemdo.SuspendLayout()
        Me.ContextMenuItemDiemdo.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(220, 300)
        Me.TreeView1.TabIndex = 0
        '
        'ContextMenuBmdh
        '
        Me.ContextMenuBmdh.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThemMoHinh})
        Me.ContextMenuBmdh.Name = "ContextMenuBmdh"
        '
        'mnuThemMoHinh
        '
        Me.mnuThemMoHinh.Name = "mnuThemMoHinh"
        Me.mnuThemMoHinh.Text = "Thêm mô hình"
        '
        'ContextMenuDeleteTIN
        '
        Me.ContextMenuDeleteTIN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXoaMoHinh})
        Me.ContextMenuDeleteTIN.Name = "ContextMenuDeleteTIN"
        '
        'mnuXoaMoHinh
        '
        Me.mnuXoaMoHinh.Name = "mnuXoaMoHinh"
        Me.mnuXoaMoHinh.Text = "Xóa mô hình"
        '
        'ContextMenuDiemdo
        '
        Me.ContextMenuDiemdo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThemDiem, Me.mnuNhapNtd, Me.mnuXoaHet})
        Me.ContextMenuDiemdo.Name = "ContextMenuDiemdo"
        '
        'mnuThemDiem
        '
        Me.mnuThemDiem.Name = "mnuThemDiem"
        Me.mnuThemDiem.Text = "Thêm điểm đo"
        '
        'mnuNhapNtd
        '
        Me.mnuNhapNtd.Name = "mnuNhapNtd"
        Me.mnuNhapNtd.Text = "Nhập từ tệp .ntd"
        '
        'mnuXoaHet
        '
        Me.mnuXoaHet.Name = "mnuXoaHet"
        Me.mnuXoaHet.Text = "Xóa tất cả điểm đo"
        '
        'ContextMenuItemDiemdo
        '
        Me.ContextMenuItemDiemdo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXoaDiem})
        Me.ContextMenuItemDiemdo.Name = "ContextMenuItemDiemdo"
        '
        'mnuXoaDiem
        '
        Me.mnuXoaDiem.Name = "mnuXoaDiem"
        Me.mnuXoaDiem.Text = "Xóa điểm đo"
        '
        'Palette1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TreeView1)
        Me.Name = "Palette1"
        Me.Size = New System.Drawing.Size(220, 300)
        Me.ContextMenuBmdh.ResumeLayout(False)
        Me.ContextMenuDeleteTIN.ResumeLayout(False)
        Me.ContextMenuDiemdo.ResumeLayout(False)
        Me.ContextMenuItemDiemdo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenuBmdh As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuThemMoHinh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuDeleteTIN As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuXoaMoHinh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuDiemdo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuThemDiem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhapNtd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXoaHet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuItemDiemdo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuXoaDiem As System.Windows.Forms.ToolStripMenuItem
End Class
