<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSDMB
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
End Sub
'Form overrides dispose to clean up the component list.
<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
        If Not components Is Nothing Then
            components.Dispose()
        End If
    End If
    MyBase.Dispose(Disposing)
End Sub
'Required by the Windows Form Designer
Private components As System.ComponentModel.IContainer
Public ToolTip1 As System.Windows.Forms.ToolTip
Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
'NOTE: The following procedure is required by the Windows Form Designer
'It can be modified using the Windows Form Designer.
'Do not modify it using the code editor.
<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSDMB))
Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle133 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle129 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle130 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle131 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle132 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle134 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle135 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle136 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle137 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle138 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle139 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle140 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle141 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle142 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle143 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle144 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle145 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle146 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
Me.ExportExcel = New System.Windows.Forms.ToolStripMenuItem
Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
Me.TabPage0 = New System.Windows.Forms.TabPage
Me.TextBox1 = New System.Windows.Forms.TextBox
Me.Label1 = New System.Windows.Forms.Label
Me.btTaosodo = New System.Windows.Forms.Button
Me.GroupBox3 = New System.Windows.Forms.GroupBox
Me.txtHmin = New System.Windows.Forms.TextBox
Me.Label13 = New System.Windows.Forms.Label
Me.Label14 = New System.Windows.Forms.Label
Me.txtSdSmax = New System.Windows.Forms.TextBox
Me.Label9 = New System.Windows.Forms.Label
Me.Label10 = New System.Windows.Forms.Label
Me.txtdSmax = New System.Windows.Forms.TextBox
Me.Label7 = New System.Windows.Forms.Label
Me.Label8 = New System.Windows.Forms.Label
Me.txtSmin = New System.Windows.Forms.TextBox
Me.Label3 = New System.Windows.Forms.Label
Me.Label5 = New System.Windows.Forms.Label
Me.txtSmax = New System.Windows.Forms.TextBox
Me.Label4 = New System.Windows.Forms.Label
Me.Label2 = New System.Windows.Forms.Label
Me.Bang1 = New CalviMex.Grid
Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.SSTab1 = New System.Windows.Forms.TabControl
Me.TabPage2 = New System.Windows.Forms.TabPage
Me.Grid2 = New CalviMex.Grid
Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
Me.MenuStrip1.SuspendLayout()
Me.TabPage0.SuspendLayout()
Me.GroupBox3.SuspendLayout()
CType(Me.Bang1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SSTab1.SuspendLayout()
Me.TabPage2.SuspendLayout()
CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'ProgressBar1
'
Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
Me.ProgressBar1.Location = New System.Drawing.Point(0, 514)
Me.ProgressBar1.Name = "ProgressBar1"
Me.ProgressBar1.Size = New System.Drawing.Size(933, 14)
Me.ProgressBar1.TabIndex = 33
Me.ProgressBar1.Visible = False
'
'MenuStrip1
'
Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.ExportExcel, Me.mnuHelp, Me.mnuExit})
Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
Me.MenuStrip1.Name = "MenuStrip1"
Me.MenuStrip1.Size = New System.Drawing.Size(933, 39)
Me.MenuStrip1.TabIndex = 36
'
'mnuNew
'
Me.mnuNew.Image = CType(resources.GetObject("mnuNew.Image"), System.Drawing.Image)
Me.mnuNew.Name = "mnuNew"
Me.mnuNew.Size = New System.Drawing.Size(65, 35)
Me.mnuNew.Text = "Tạo mới"
Me.mnuNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
'
'mnuOpen
'
Me.mnuOpen.Image = My.Resources.Resources.openHS
Me.mnuOpen.Name = "mnuOpen"
Me.mnuOpen.Size = New System.Drawing.Size(96, 35)
Me.mnuOpen.Text = "Mở tệp số liệu"
Me.mnuOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
'
'mnuSave
'
Me.mnuSave.Image = CType(resources.GetObject("mnuSave.Image"), System.Drawing.Image)
Me.mnuSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
Me.mnuSave.Name = "mnuSave"
Me.mnuSave.Size = New System.Drawing.Size(81, 35)
Me.mnuSave.Text = "Lưu số liệu"
Me.mnuSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
'
'ExportExcel
'
Me.ExportExcel.Image = CType(resources.GetObject("ExportExcel.Image"), System.Drawing.Image)
Me.ExportExcel.Name = "ExportExcel"
Me.ExportExcel.Size = New System.Drawing.Size(106, 35)
Me.ExportExcel.Text = "Xuất sang Excel"
Me.ExportExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
'
'mnuHelp
'
Me.mnuHelp.Image = CType(resources.GetObject("mnuHelp.Image"), System.Drawing.Image)
Me.mnuHelp.Name = "mnuHelp"
Me.mnuHelp.Size = New System.Drawing.Size(65, 35)
Me.mnuHelp.Text = "Trợ giúp"
Me.mnuHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
'
'mnuExit
'
Me.mnuExit.Image = CType(resources.GetObject("mnuExit.Image"), System.Drawing.Image)
Me.mnuExit.Name = "mnuExit"
Me.mnuExit.Size = New System.Drawing.Size(50, 35)
Me.mnuExit.Text = "Thoát"
Me.mnuExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
'
'TabPage0
'
Me.TabPage0.BackColor = System.Drawing.Color.Transparent
Me.TabPage0.Controls.Add(Me.TextBox1)
Me.TabPage0.Controls.Add(Me.Label1)
Me.TabPage0.Controls.Add(Me.btTaosodo)
Me.TabPage0.Controls.Add(Me.GroupBox3)
Me.TabPage0.Controls.Add(Me.Bang1)
Me.TabPage0.Location = New System.Drawing.Point(4, 22)
Me.TabPage0.Name = "TabPage0"
Me.TabPage0.Size = New System.Drawing.Size(910, 448)
Me.TabPage0.TabIndex = 0
Me.TabPage0.Text = "Nhập số liệu đo"
Me.TabPage0.UseVisualStyleBackColor = True
'
'TextBox1
'
Me.TextBox1.AcceptsReturn = True
Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
Me.TextBox1.Location = New System.Drawing.Point(691, 414)
Me.TextBox1.MaxLength = 0
Me.TextBox1.Name = "TextBox1"
Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.TextBox1.Size = New System.Drawing.Size(38, 21)
Me.TextBox1.TabIndex = 54
Me.TextBox1.Text = "2"
Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'Label1
'
Me.Label1.AutoSize = True
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(617, 417)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(68, 15)
Me.Label1.TabIndex = 55
Me.Label1.Text = "Số vòng đo"
'
'btTaosodo
'
Me.btTaosodo.Image = CType(resources.GetObject("btTaosodo.Image"), System.Drawing.Image)
Me.btTaosodo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.btTaosodo.Location = New System.Drawing.Point(774, 408)
Me.btTaosodo.Name = "btTaosodo"
Me.btTaosodo.Size = New System.Drawing.Size(123, 33)
Me.btTaosodo.TabIndex = 53
Me.btTaosodo.Text = "Tạo sổ đo"
Me.btTaosodo.UseVisualStyleBackColor = True
'
'GroupBox3
'
Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
Me.GroupBox3.Controls.Add(Me.txtHmin)
Me.GroupBox3.Controls.Add(Me.Label13)
Me.GroupBox3.Controls.Add(Me.Label14)
Me.GroupBox3.Controls.Add(Me.txtSdSmax)
Me.GroupBox3.Controls.Add(Me.Label9)
Me.GroupBox3.Controls.Add(Me.Label10)
Me.GroupBox3.Controls.Add(Me.txtdSmax)
Me.GroupBox3.Controls.Add(Me.Label7)
Me.GroupBox3.Controls.Add(Me.Label8)
Me.GroupBox3.Controls.Add(Me.txtSmin)
Me.GroupBox3.Controls.Add(Me.Label3)
Me.GroupBox3.Controls.Add(Me.Label5)
Me.GroupBox3.Controls.Add(Me.txtSmax)
Me.GroupBox3.Controls.Add(Me.Label4)
Me.GroupBox3.Controls.Add(Me.Label2)
Me.GroupBox3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBox3.Location = New System.Drawing.Point(611, 3)
Me.GroupBox3.Name = "GroupBox3"
Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBox3.Size = New System.Drawing.Size(295, 157)
Me.GroupBox3.TabIndex = 50
Me.GroupBox3.TabStop = False
Me.GroupBox3.Text = "Giới hạn các thông số về các trị đo"
'
'txtHmin
'
Me.txtHmin.AcceptsReturn = True
Me.txtHmin.BackColor = System.Drawing.SystemColors.Window
Me.txtHmin.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtHmin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtHmin.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtHmin.Location = New System.Drawing.Point(221, 126)
Me.txtHmin.MaxLength = 0
Me.txtHmin.Name = "txtHmin"
Me.txtHmin.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtHmin.Size = New System.Drawing.Size(38, 21)
Me.txtHmin.TabIndex = 35
Me.txtHmin.Text = "8"
Me.txtHmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'Label13
'
Me.Label13.AutoSize = True
Me.Label13.BackColor = System.Drawing.SystemColors.Control
Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label13.Location = New System.Drawing.Point(257, 129)
Me.Label13.Name = "Label13"
Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label13.Size = New System.Drawing.Size(25, 15)
Me.Label13.TabIndex = 37
Me.Label13.Text = "( "" )"
'
'Label14
'
Me.Label14.AutoSize = True
Me.Label14.BackColor = System.Drawing.SystemColors.Control
Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label14.Location = New System.Drawing.Point(6, 129)
Me.Label14.Name = "Label14"
Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label14.Size = New System.Drawing.Size(192, 15)
Me.Label14.TabIndex = 36
Me.Label14.Text = "Chênh hướng các lần đo đã quy 0"
'
'txtSdSmax
'
Me.txtSdSmax.AcceptsReturn = True
Me.txtSdSmax.BackColor = System.Drawing.SystemColors.Window
Me.txtSdSmax.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtSdSmax.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtSdSmax.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtSdSmax.Location = New System.Drawing.Point(221, 98)
Me.txtSdSmax.MaxLength = 0
Me.txtSdSmax.Name = "txtSdSmax"
Me.txtSdSmax.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtSdSmax.Size = New System.Drawing.Size(38, 21)
Me.txtSdSmax.TabIndex = 29
Me.txtSdSmax.Text = "12"
Me.txtSdSmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'Label9
'
Me.Label9.AutoSize = True
Me.Label9.BackColor = System.Drawing.SystemColors.Control
Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
Me.Label9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label9.Location = New System.Drawing.Point(261, 101)
Me.Label9.Name = "Label9"
Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label9.Size = New System.Drawing.Size(25, 15)
Me.Label9.TabIndex = 31
Me.Label9.Text = "( "" )"
'
'Label10
'
Me.Label10.AutoSize = True
Me.Label10.BackColor = System.Drawing.SystemColors.Control
Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label10.Location = New System.Drawing.Point(6, 101)
Me.Label10.Name = "Label10"
Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label10.Size = New System.Drawing.Size(124, 15)
Me.Label10.TabIndex = 30
Me.Label10.Text = "Phạm vi biết động 2C"
'
'txtdSmax
'
Me.txtdSmax.AcceptsReturn = True
Me.txtdSmax.BackColor = System.Drawing.SystemColors.Window
Me.txtdSmax.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtdSmax.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtdSmax.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtdSmax.Location = New System.Drawing.Point(221, 70)
Me.txtdSmax.MaxLength = 0
Me.txtdSmax.Name = "txtdSmax"
Me.txtdSmax.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtdSmax.Size = New System.Drawing.Size(38, 21)
Me.txtdSmax.TabIndex = 26
Me.txtdSmax.Text = "8"
Me.txtdSmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'Label7
'
Me.Label7.AutoSize = True
Me.Label7.BackColor = System.Drawing.SystemColors.Control
Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label7.Location = New System.Drawing.Point(261, 73)
Me.Label7.Name = "Label7"
Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label7.Size = New System.Drawing.Size(25, 15)
Me.Label7.TabIndex = 28
Me.Label7.Text = "( "" )"
'
'Label8
'
Me.Label8.AutoSize = True
Me.Label8.BackColor = System.Drawing.SystemColors.Control
Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label8.Location = New System.Drawing.Point(6, 73)
Me.Label8.Name = "Label8"
Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label8.Size = New System.Drawing.Size(158, 15)
Me.Label8.TabIndex = 27
Me.Label8.Text = "Sai số khép hướng mở đầu"
'
'txtSmin
'
Me.txtSmin.AcceptsReturn = True
Me.txtSmin.BackColor = System.Drawing.SystemColors.Window
Me.txtSmin.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtSmin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtSmin.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtSmin.Location = New System.Drawing.Point(221, 43)
Me.txtSmin.MaxLength = 0
Me.txtSmin.Name = "txtSmin"
Me.txtSmin.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtSmin.Size = New System.Drawing.Size(38, 21)
Me.txtSmin.TabIndex = 23
Me.txtSmin.Text = "8"
Me.txtSmin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'Label3
'
Me.Label3.AutoSize = True
Me.Label3.BackColor = System.Drawing.SystemColors.Control
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.Location = New System.Drawing.Point(261, 46)
Me.Label3.Name = "Label3"
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.Size = New System.Drawing.Size(25, 15)
Me.Label3.TabIndex = 25
Me.Label3.Text = "( "" )"
'
'Label5
'
Me.Label5.AutoSize = True
Me.Label5.BackColor = System.Drawing.SystemColors.Control
Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label5.Location = New System.Drawing.Point(6, 46)
Me.Label5.Name = "Label5"
Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label5.Size = New System.Drawing.Size(185, 15)
Me.Label5.TabIndex = 24
Me.Label5.Text = "Chênh giá trị góc giữa hai lần đo"
'
'txtSmax
'
Me.txtSmax.AcceptsReturn = True
Me.txtSmax.BackColor = System.Drawing.SystemColors.Window
Me.txtSmax.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtSmax.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtSmax.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtSmax.Location = New System.Drawing.Point(221, 17)
Me.txtSmax.MaxLength = 0
Me.txtSmax.Name = "txtSmax"
Me.txtSmax.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtSmax.Size = New System.Drawing.Size(38, 21)
Me.txtSmax.TabIndex = 18
Me.txtSmax.Text = "8"
Me.txtSmax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
'
'Label4
'
Me.Label4.AutoSize = True
Me.Label4.BackColor = System.Drawing.SystemColors.Control
Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label4.Location = New System.Drawing.Point(261, 20)
Me.Label4.Name = "Label4"
Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label4.Size = New System.Drawing.Size(25, 15)
Me.Label4.TabIndex = 22
Me.Label4.Text = "( "" )"
'
'Label2
'
Me.Label2.AutoSize = True
Me.Label2.BackColor = System.Drawing.SystemColors.Control
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label2.Location = New System.Drawing.Point(6, 20)
Me.Label2.Name = "Label2"
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.Size = New System.Drawing.Size(202, 15)
Me.Label2.TabIndex = 19
Me.Label2.Text = "Chênh giá trị đo góc giữa hai lần đo"
'
'Bang1
'
Me.Bang1.AllowDrop = True
Me.Bang1.AllowUserToOrderColumns = True
DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
Me.Bang1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
Me.Bang1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Control
DataGridViewCellStyle35.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.WindowText
DataGridViewCellStyle35.SelectionBackColor = System.Drawing.SystemColors.Highlight
DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.HighlightText
DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
Me.Bang1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle35
Me.Bang1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
Me.Bang1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Window
DataGridViewCellStyle27.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.ControlText
DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
Me.Bang1.DefaultCellStyle = DataGridViewCellStyle27
Me.Bang1.Location = New System.Drawing.Point(1, 0)
Me.Bang1.Name = "Bang1"
DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
DataGridViewCellStyle42.BackColor = System.Drawing.SystemColors.Control
DataGridViewCellStyle42.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.WindowText
DataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight
DataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText
DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
Me.Bang1.RowHeadersDefaultCellStyle = DataGridViewCellStyle42
Me.Bang1.RowHeadersWidth = 60
Me.Bang1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
DataGridViewCellStyle133.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
Me.Bang1.RowsDefaultCellStyle = DataGridViewCellStyle133
Me.Bang1.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
Me.Bang1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
Me.Bang1.Size = New System.Drawing.Size(604, 445)
Me.Bang1.TabIndex = 46
Me.Bang1.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
'
'DataGridViewTextBoxColumn1
'
DataGridViewCellStyle129.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle129
Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'DataGridViewTextBoxColumn2
'
DataGridViewCellStyle130.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle130
Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'DataGridViewTextBoxColumn3
'
DataGridViewCellStyle131.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
DataGridViewCellStyle131.NullValue = Nothing
Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle131
Me.DataGridViewTextBoxColumn3.HeaderText = "Column3"
Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'DataGridViewTextBoxColumn4
'
DataGridViewCellStyle132.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle132
Me.DataGridViewTextBoxColumn4.HeaderText = "Column4"
Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'SSTab1
'
Me.SSTab1.Controls.Add(Me.TabPage0)
Me.SSTab1.Controls.Add(Me.TabPage2)
Me.SSTab1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
Me.SSTab1.Location = New System.Drawing.Point(11, 45)
Me.SSTab1.Name = "SSTab1"
Me.SSTab1.SelectedIndex = 0
Me.SSTab1.Size = New System.Drawing.Size(918, 474)
Me.SSTab1.TabIndex = 19
'
'TabPage2
'
Me.TabPage2.Controls.Add(Me.Grid2)
Me.TabPage2.Location = New System.Drawing.Point(4, 22)
Me.TabPage2.Name = "TabPage2"
Me.TabPage2.Size = New System.Drawing.Size(910, 448)
Me.TabPage2.TabIndex = 4
Me.TabPage2.Text = "Sổ đo góc bằng"
Me.TabPage2.UseVisualStyleBackColor = True
'
'Grid2
'
Me.Grid2.AllowDrop = True
Me.Grid2.AllowUserToOrderColumns = True
DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
Me.Grid2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
Me.Grid2.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
DataGridViewCellStyle134.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
DataGridViewCellStyle134.BackColor = System.Drawing.SystemColors.Control
DataGridViewCellStyle134.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle134.ForeColor = System.Drawing.SystemColors.WindowText
DataGridViewCellStyle134.SelectionBackColor = System.Drawing.SystemColors.Highlight
DataGridViewCellStyle134.SelectionForeColor = System.Drawing.SystemColors.HighlightText
DataGridViewCellStyle134.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
Me.Grid2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle134
Me.Grid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
Me.Grid2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19})
DataGridViewCellStyle135.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
DataGridViewCellStyle135.BackColor = System.Drawing.SystemColors.Window
DataGridViewCellStyle135.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle135.ForeColor = System.Drawing.SystemColors.ControlText
DataGridViewCellStyle135.SelectionBackColor = System.Drawing.SystemColors.Highlight
DataGridViewCellStyle135.SelectionForeColor = System.Drawing.SystemColors.HighlightText
DataGridViewCellStyle135.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
Me.Grid2.DefaultCellStyle = DataGridViewCellStyle135
Me.Grid2.Location = New System.Drawing.Point(1, 0)
Me.Grid2.Name = "Grid2"
DataGridViewCellStyle136.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
DataGridViewCellStyle136.BackColor = System.Drawing.SystemColors.Control
DataGridViewCellStyle136.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
DataGridViewCellStyle136.ForeColor = System.Drawing.SystemColors.WindowText
DataGridViewCellStyle136.SelectionBackColor = System.Drawing.SystemColors.Highlight
DataGridViewCellStyle136.SelectionForeColor = System.Drawing.SystemColors.HighlightText
DataGridViewCellStyle136.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
Me.Grid2.RowHeadersDefaultCellStyle = DataGridViewCellStyle136
Me.Grid2.RowHeadersWidth = 100
Me.Grid2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
DataGridViewCellStyle137.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
Me.Grid2.RowsDefaultCellStyle = DataGridViewCellStyle137
Me.Grid2.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
Me.Grid2.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163, Byte))
Me.Grid2.Size = New System.Drawing.Size(910, 423)
Me.Grid2.TabIndex = 47
Me.Grid2.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
'
'Column1
'
DataGridViewCellStyle138.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.Column1.DefaultCellStyle = DataGridViewCellStyle138
Me.Column1.HeaderText = "Column1"
Me.Column1.Name = "Column1"
Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'Column2
'
DataGridViewCellStyle139.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.Column2.DefaultCellStyle = DataGridViewCellStyle139
Me.Column2.HeaderText = "Column2"
Me.Column2.Name = "Column2"
Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'Column3
'
DataGridViewCellStyle140.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
DataGridViewCellStyle140.NullValue = Nothing
Me.Column3.DefaultCellStyle = DataGridViewCellStyle140
Me.Column3.HeaderText = "Column3"
Me.Column3.Name = "Column3"
Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'Column4
'
DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.Column4.DefaultCellStyle = DataGridViewCellStyle3
Me.Column4.HeaderText = "Column4"
Me.Column4.Name = "Column4"
Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'Column5
'
DataGridViewCellStyle141.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.Column5.DefaultCellStyle = DataGridViewCellStyle141
Me.Column5.HeaderText = "Column5"
Me.Column5.Name = "Column5"
'
'Column6
'
DataGridViewCellStyle142.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.Column6.DefaultCellStyle = DataGridViewCellStyle142
Me.Column6.HeaderText = "Column6"
Me.Column6.Name = "Column6"
'
'Column7
'
DataGridViewCellStyle143.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.Column7.DefaultCellStyle = DataGridViewCellStyle143
Me.Column7.HeaderText = "Column7"
Me.Column7.Name = "Column7"
'
'Column8
'
Me.Column8.HeaderText = "Column8"
Me.Column8.Name = "Column8"
'
'DataGridViewTextBoxColumn12
'
DataGridViewCellStyle144.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle144
Me.DataGridViewTextBoxColumn12.HeaderText = "Column1"
Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'DataGridViewTextBoxColumn13
'
DataGridViewCellStyle145.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle145
Me.DataGridViewTextBoxColumn13.HeaderText = "Column2"
Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'DataGridViewTextBoxColumn14
'
DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
DataGridViewCellStyle4.NullValue = Nothing
Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle4
Me.DataGridViewTextBoxColumn14.HeaderText = "Column3"
Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
'
'DataGridViewTextBoxColumn15
'
DataGridViewCellStyle146.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle146
Me.DataGridViewTextBoxColumn15.HeaderText = "Column4"
Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
Me.DataGridViewTextBoxColumn15.Width = 60
'
'DataGridViewTextBoxColumn16
'
DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle5
Me.DataGridViewTextBoxColumn16.HeaderText = "Column5"
Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
'
'DataGridViewTextBoxColumn17
'
DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle6
Me.DataGridViewTextBoxColumn17.HeaderText = "Column6"
Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
'
'DataGridViewTextBoxColumn18
'
DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle7
Me.DataGridViewTextBoxColumn18.HeaderText = "Column7"
Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
'
'DataGridViewTextBoxColumn19
'
Me.DataGridViewTextBoxColumn19.HeaderText = "Column8"
Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
'
'frmSDMB
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(933, 528)
Me.Controls.Add(Me.MenuStrip1)
Me.Controls.Add(Me.ProgressBar1)
Me.Controls.Add(Me.SSTab1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(10, 29)
Me.MaximizeBox = False
Me.Name = "frmSDMB"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "TẠO SỔ ĐO MẶT BẰNG"
Me.MenuStrip1.ResumeLayout(False)
Me.MenuStrip1.PerformLayout()
Me.TabPage0.ResumeLayout(False)
Me.TabPage0.PerformLayout()
Me.GroupBox3.ResumeLayout(False)
Me.GroupBox3.PerformLayout()
CType(Me.Bang1, System.ComponentModel.ISupportInitialize).EndInit()
Me.SSTab1.ResumeLayout(False)
Me.TabPage2.ResumeLayout(False)
CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bang1 As CalviMex.Grid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grid2 As CalviMex.Grid
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents ExportExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents txtHmin As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents txtSdSmax As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtdSmax As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtSmin As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtSmax As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btTaosodo As System.Windows.Forms.Button
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
