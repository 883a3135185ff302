<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrutsl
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
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboPortName As System.Windows.Forms.ComboBox
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdUpload As System.Windows.Forms.Button
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicUpload As System.Windows.Forms.PictureBox
    Friend WithEvents PicDownload As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicTotalStation As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents txtTextBox As System.Windows.Forms.TextBox
    Friend WithEvents lbProssec As System.Windows.Forms.Label
    Friend WithEvents PicProcess As System.Windows.Forms.PictureBox
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUpload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDownload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHepl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTienich As System.Windows.Forms.ToolStripDropDownButton
    Public WithEvents mnuSetupUSB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChitiet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRaidiem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTypePL2303 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TypeCH34USB20 As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrutsl))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdUpload = New System.Windows.Forms.Button()
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.tbToolBar = New System.Windows.Forms.ToolStrip()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTienich = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuSetupUSB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTypePL2303 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TypeCH34USB20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChitiet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRaidiem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHepl = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupCat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPopupFind = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupFindNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupReplace = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PicTotalStation = New System.Windows.Forms.PictureBox()
        Me.PicProcess = New System.Windows.Forms.PictureBox()
        Me.lbProssec = New System.Windows.Forms.Label()
        Me.cboStopBits = New System.Windows.Forms.ComboBox()
        Me.cboDataBits = New System.Windows.Forms.ComboBox()
        Me.cboPortName = New System.Windows.Forms.ComboBox()
        Me.cboBaudRate = New System.Windows.Forms.ComboBox()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PicDownload = New System.Windows.Forms.PictureBox()
        Me.PicUpload = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtTextBox = New System.Windows.Forms.TextBox()
        Me.tbToolBar.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicTotalStation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdUpload
        '
        Me.cmdUpload.AutoSize = True
        Me.cmdUpload.Cursor = System.Windows.Forms.Cursors.PanNW
        Me.cmdUpload.Image = CType(resources.GetObject("cmdUpload.Image"), System.Drawing.Image)
        Me.cmdUpload.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdUpload.Location = New System.Drawing.Point(11, 264)
        Me.cmdUpload.Name = "cmdUpload"
        Me.cmdUpload.Size = New System.Drawing.Size(153, 43)
        Me.cmdUpload.TabIndex = 29
        Me.cmdUpload.Text = "Gửi vào máy đo (F9)"
        Me.cmdUpload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdUpload, "Nhấn F9 để gửi vào máy đo")
        Me.cmdUpload.UseVisualStyleBackColor = True
        '
        'cmdDownload
        '
        Me.cmdDownload.AutoSize = True
        Me.cmdDownload.Cursor = System.Windows.Forms.Cursors.PanSouth
        Me.cmdDownload.Image = CType(resources.GetObject("cmdDownload.Image"), System.Drawing.Image)
        Me.cmdDownload.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdDownload.Location = New System.Drawing.Point(11, 202)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(153, 43)
        Me.cmdDownload.TabIndex = 28
        Me.cmdDownload.Text = "Tải vào máy tính (F5)"
        Me.cmdDownload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdDownload, "Nhấn F5 để tải vào máy tính")
        Me.cmdDownload.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        '
        'tbToolBar
        '
        Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.ToolStripSeparator3, Me.mnuDownload, Me.mnuUpload, Me.ToolStripSeparator1, Me.mnuTienich, Me.ToolStripSeparator4, Me.mnuHepl, Me.mnuExit})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 0)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(789, 39)
        Me.tbToolBar.TabIndex = 44
        Me.tbToolBar.Text = "ToolStrip1"
        '
        'mnuNew
        '
        Me.mnuNew.Image = CType(resources.GetObject("mnuNew.Image"), System.Drawing.Image)
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuNew.Size = New System.Drawing.Size(68, 39)
        Me.mnuNew.Text = "Tạo mới"
        Me.mnuNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuNew.ToolTipText = "Nhấn F2 để tạo mới"
        '
        'mnuOpen
        '
        Me.mnuOpen.Image = My.Resources.Resources.openHS
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuOpen.Size = New System.Drawing.Size(62, 39)
        Me.mnuOpen.Text = "Mở tệp"
        Me.mnuOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuOpen.ToolTipText = "Nhấn F3 để mở tệp"
        '
        'mnuSave
        '
        Me.mnuSave.Image = My.Resources.Resources.saveHS
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuSave.Size = New System.Drawing.Size(65, 39)
        Me.mnuSave.Text = "Lưu tệp"
        Me.mnuSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuSave.ToolTipText = "Nhấn F4 để lưu"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'mnuDownload
        '
        Me.mnuDownload.Image = CType(resources.GetObject("mnuDownload.Image"), System.Drawing.Image)
        Me.mnuDownload.Name = "mnuDownload"
        Me.mnuDownload.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuDownload.Size = New System.Drawing.Size(114, 39)
        Me.mnuDownload.Text = "Tải vào máy tính"
        Me.mnuDownload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuDownload.ToolTipText = "Nhấn F5 để tải vào máy tính"
        '
        'mnuUpload
        '
        Me.mnuUpload.Image = CType(resources.GetObject("mnuUpload.Image"), System.Drawing.Image)
        Me.mnuUpload.Name = "mnuUpload"
        Me.mnuUpload.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuUpload.Size = New System.Drawing.Size(112, 39)
        Me.mnuUpload.Text = "Gửi vào máy đo"
        Me.mnuUpload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuUpload.ToolTipText = "Nhấn F9 để gửi vào máy đo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'mnuTienich
        '
        Me.mnuTienich.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetupUSB, Me.ToolStripSeparator6, Me.mnuChitiet, Me.mnuRaidiem})
        Me.mnuTienich.Image = CType(resources.GetObject("mnuTienich.Image"), System.Drawing.Image)
        Me.mnuTienich.Name = "mnuTienich"
        Me.mnuTienich.Size = New System.Drawing.Size(66, 36)
        Me.mnuTienich.Text = "Tiện ích"
        Me.mnuTienich.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuTienich.ToolTipText = "Nhấn F12 để cài đặt"
        '
        'mnuSetupUSB
        '
        Me.mnuSetupUSB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTypePL2303, Me.TypeCH34USB20})
        Me.mnuSetupUSB.Image = CType(resources.GetObject("mnuSetupUSB.Image"), System.Drawing.Image)
        Me.mnuSetupUSB.Name = "mnuSetupUSB"
        Me.mnuSetupUSB.Size = New System.Drawing.Size(289, 22)
        Me.mnuSetupUSB.Text = "Cài đặt driver USB"
        Me.mnuSetupUSB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuSetupUSB.ToolTipText = "Nhấn F12 để cài đặt"
        '
        'mnuTypePL2303
        '
        Me.mnuTypePL2303.Name = "mnuTypePL2303"
        Me.mnuTypePL2303.Size = New System.Drawing.Size(225, 22)
        Me.mnuTypePL2303.Text = "Type Prolific USB PL2303"
        '
        'TypeCH34USB20
        '
        Me.TypeCH34USB20.Name = "TypeCH34USB20"
        Me.TypeCH34USB20.Size = New System.Drawing.Size(225, 22)
        Me.TypeCH34USB20.Text = "Type CH34 USB 2.0"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(286, 6)
        '
        'mnuChitiet
        '
        Me.mnuChitiet.Image = CType(resources.GetObject("mnuChitiet.Image"), System.Drawing.Image)
        Me.mnuChitiet.Name = "mnuChitiet"
        Me.mnuChitiet.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuChitiet.Size = New System.Drawing.Size(289, 22)
        Me.mnuChitiet.Text = "Kết nối xử lý số liệu góc cạnh"
        '
        'mnuRaidiem
        '
        Me.mnuRaidiem.Image = CType(resources.GetObject("mnuRaidiem.Image"), System.Drawing.Image)
        Me.mnuRaidiem.Name = "mnuRaidiem"
        Me.mnuRaidiem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRaidiem.Size = New System.Drawing.Size(289, 22)
        Me.mnuRaidiem.Text = "Kết nối rải điểm đo lên bản vẽ"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'mnuHepl
        '
        Me.mnuHepl.Image = CType(resources.GetObject("mnuHepl.Image"), System.Drawing.Image)
        Me.mnuHepl.Name = "mnuHepl"
        Me.mnuHepl.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHepl.Size = New System.Drawing.Size(68, 39)
        Me.mnuHepl.Text = "Trợ giúp"
        Me.mnuHepl.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.mnuHepl.ToolTipText = "Nhấn F1 để trợ giúp"
        '
        'mnuExit
        '
        Me.mnuExit.Image = CType(resources.GetObject("mnuExit.Image"), System.Drawing.Image)
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(52, 39)
        Me.mnuExit.Text = "Thoát"
        Me.mnuExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupUndo, Me.mnuPopupRedo, Me.ToolStripSeparator2, Me.mnuPopupCat, Me.mnuPopupCopy, Me.mnuPopupPaste, Me.ToolStripSeparator5, Me.mnuPopupFont, Me.mnuPopupSelectAll, Me.ToolStripMenuItem1, Me.mnuPopupFind, Me.mnuPopupFindNext, Me.mnuPopupReplace})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(210, 242)
        '
        'mnuPopupUndo
        '
        Me.mnuPopupUndo.Name = "mnuPopupUndo"
        Me.mnuPopupUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuPopupUndo.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupUndo.Text = "Hoàn tác"
        '
        'mnuPopupRedo
        '
        Me.mnuPopupRedo.Name = "mnuPopupRedo"
        Me.mnuPopupRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuPopupRedo.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupRedo.Text = "Làm lại"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(206, 6)
        '
        'mnuPopupCat
        '
        Me.mnuPopupCat.Image = CType(resources.GetObject("mnuPopupCat.Image"), System.Drawing.Image)
        Me.mnuPopupCat.Name = "mnuPopupCat"
        Me.mnuPopupCat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuPopupCat.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupCat.Text = "Cắt"
        '
        'mnuPopupCopy
        '
        Me.mnuPopupCopy.Image = CType(resources.GetObject("mnuPopupCopy.Image"), System.Drawing.Image)
        Me.mnuPopupCopy.Name = "mnuPopupCopy"
        Me.mnuPopupCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuPopupCopy.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupCopy.Text = "Sao chép"
        '
        'mnuPopupPaste
        '
        Me.mnuPopupPaste.Image = CType(resources.GetObject("mnuPopupPaste.Image"), System.Drawing.Image)
        Me.mnuPopupPaste.Name = "mnuPopupPaste"
        Me.mnuPopupPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuPopupPaste.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupPaste.Text = "Dán"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(206, 6)
        '
        'mnuPopupFont
        '
        Me.mnuPopupFont.Image = CType(resources.GetObject("mnuPopupFont.Image"), System.Drawing.Image)
        Me.mnuPopupFont.Name = "mnuPopupFont"
        Me.mnuPopupFont.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupFont.Text = "Đổi phông chữ"
        '
        'mnuPopupSelectAll
        '
        Me.mnuPopupSelectAll.Name = "mnuPopupSelectAll"
        Me.mnuPopupSelectAll.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupSelectAll.Text = "Bôi đen toàn bộ"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(206, 6)
        '
        'mnuPopupFind
        '
        Me.mnuPopupFind.Image = CType(resources.GetObject("mnuPopupFind.Image"), System.Drawing.Image)
        Me.mnuPopupFind.Name = "mnuPopupFind"
        Me.mnuPopupFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuPopupFind.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupFind.Text = "Tìm kiếm"
        '
        'mnuPopupFindNext
        '
        Me.mnuPopupFindNext.Name = "mnuPopupFindNext"
        Me.mnuPopupFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuPopupFindNext.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupFindNext.Text = "Tìm tiếp"
        '
        'mnuPopupReplace
        '
        Me.mnuPopupReplace.Name = "mnuPopupReplace"
        Me.mnuPopupReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuPopupReplace.Size = New System.Drawing.Size(209, 22)
        Me.mnuPopupReplace.Text = "Tìm và thay thế"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PicTotalStation)
        Me.GroupBox1.Controls.Add(Me.PicProcess)
        Me.GroupBox1.Controls.Add(Me.lbProssec)
        Me.GroupBox1.Controls.Add(Me.cboStopBits)
        Me.GroupBox1.Controls.Add(Me.cboDataBits)
        Me.GroupBox1.Controls.Add(Me.cmdUpload)
        Me.GroupBox1.Controls.Add(Me.cboPortName)
        Me.GroupBox1.Controls.Add(Me.cboBaudRate)
        Me.GroupBox1.Controls.Add(Me.cboParity)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmdDownload)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.PicDownload)
        Me.GroupBox1.Controls.Add(Me.PicUpload)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 43)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(174, 449)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cài đặt thông số cổng COM"
        '
        'PicTotalStation
        '
        Me.PicTotalStation.Image = CType(resources.GetObject("PicTotalStation.Image"), System.Drawing.Image)
        Me.PicTotalStation.Location = New System.Drawing.Point(8, 396)
        Me.PicTotalStation.Name = "PicTotalStation"
        Me.PicTotalStation.Size = New System.Drawing.Size(22, 25)
        Me.PicTotalStation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicTotalStation.TabIndex = 38
        Me.PicTotalStation.TabStop = False
        Me.PicTotalStation.Visible = False
        '
        'PicProcess
        '
        Me.PicProcess.Image = CType(resources.GetObject("PicProcess.Image"), System.Drawing.Image)
        Me.PicProcess.Location = New System.Drawing.Point(11, 248)
        Me.PicProcess.Name = "PicProcess"
        Me.PicProcess.Size = New System.Drawing.Size(153, 14)
        Me.PicProcess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicProcess.TabIndex = 44
        Me.PicProcess.TabStop = False
        Me.PicProcess.Visible = False
        '
        'lbProssec
        '
        Me.lbProssec.AutoSize = True
        Me.lbProssec.Location = New System.Drawing.Point(38, 403)
        Me.lbProssec.Name = "lbProssec"
        Me.lbProssec.Size = New System.Drawing.Size(0, 14)
        Me.lbProssec.TabIndex = 44
        '
        'cboStopBits
        '
        Me.cboStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopBits.FormattingEnabled = True
        Me.cboStopBits.Items.AddRange(New Object() {"1", "2"})
        Me.cboStopBits.Location = New System.Drawing.Point(97, 166)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(67, 22)
        Me.cboStopBits.TabIndex = 26
        '
        'cboDataBits
        '
        Me.cboDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataBits.FormattingEnabled = True
        Me.cboDataBits.Items.AddRange(New Object() {"7", "8"})
        Me.cboDataBits.Location = New System.Drawing.Point(97, 129)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(67, 22)
        Me.cboDataBits.TabIndex = 12
        '
        'cboPortName
        '
        Me.cboPortName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboPortName.FormattingEnabled = True
        Me.cboPortName.Location = New System.Drawing.Point(97, 22)
        Me.cboPortName.Name = "cboPortName"
        Me.cboPortName.Size = New System.Drawing.Size(67, 22)
        Me.cboPortName.TabIndex = 6
        '
        'cboBaudRate
        '
        Me.cboBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Items.AddRange(New Object() {"75", "110", "134", "150", "300", "600", "1200", "1800", "2400", "4800", "7200", "9600", "14400", "19200", "28800", "38400", "57600", "115200", "128000"})
        Me.cboBaudRate.Location = New System.Drawing.Point(97, 57)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(67, 22)
        Me.cboBaudRate.TabIndex = 8
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.cboParity.Location = New System.Drawing.Point(97, 94)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(67, 22)
        Me.cboParity.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 165)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 28)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Số bít dừng" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(StopBits)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 28)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Địa chỉ cổng" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(PortName)  "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 28)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Kiểm tra chẵn lẻ " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Parity)   "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 28)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Số bít dữ liệu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(DataBits)  "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 28)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Tốc độ truyền" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(BaudRate)  "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicDownload
        '
        Me.PicDownload.Image = CType(resources.GetObject("PicDownload.Image"), System.Drawing.Image)
        Me.PicDownload.Location = New System.Drawing.Point(6, 394)
        Me.PicDownload.Name = "PicDownload"
        Me.PicDownload.Size = New System.Drawing.Size(162, 34)
        Me.PicDownload.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicDownload.TabIndex = 37
        Me.PicDownload.TabStop = False
        Me.PicDownload.Visible = False
        '
        'PicUpload
        '
        Me.PicUpload.Image = CType(resources.GetObject("PicUpload.Image"), System.Drawing.Image)
        Me.PicUpload.Location = New System.Drawing.Point(6, 394)
        Me.PicUpload.Name = "PicUpload"
        Me.PicUpload.Size = New System.Drawing.Size(162, 34)
        Me.PicUpload.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicUpload.TabIndex = 36
        Me.PicUpload.TabStop = False
        Me.PicUpload.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(262, 106)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(424, 374)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'txtTextBox
        '
        Me.txtTextBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTextBox.Location = New System.Drawing.Point(190, 49)
        Me.txtTextBox.Multiline = True
        Me.txtTextBox.Name = "txtTextBox"
        Me.txtTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTextBox.Size = New System.Drawing.Size(594, 515)
        Me.txtTextBox.TabIndex = 43
        Me.txtTextBox.WordWrap = False
        '
        'frmTrutsl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(789, 565)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtTextBox)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 53)
        Me.Name = "frmTrutsl"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CalviMex - Trút số liệu từ máy toàn đạc điện tử"
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicTotalStation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicProcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicDownload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicUpload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
