<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrut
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
	Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
	Public dlgCommonDialogFont As System.Windows.Forms.FontDialog
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrut))
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgCommonDialogFont = New System.Windows.Forms.FontDialog
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupCat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupFindNext = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupReplace = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Stt_LblRow = New System.Windows.Forms.ToolStripStatusLabel
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.mnuTeptin = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTeptin0 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXuatsangWord = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTeptin1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuRecentFile_0 = New System.Windows.Forms.ToolStripSeparator
        Me._mnuRecentFile_1 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuRecentFile_2 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuRecentFile_3 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuRecentFile_4 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuRecentFile_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTeptin2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuThoat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSoanthao = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuCat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaochep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSoanthao0 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDoiphongchu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBoidentatca = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSoanthao1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTimkiem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTimtiep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTimvaThay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHienthi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThanhcongcu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThanhtrangthai = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrogiup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHuongdansudung = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.rtfText = New System.Windows.Forms.RichTextBox
        Me.Split = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.PicProcess = New System.Windows.Forms.PictureBox
        Me.lbProssec = New System.Windows.Forms.Label
        Me.cboStopBits = New System.Windows.Forms.ComboBox
        Me.cboDataBits = New System.Windows.Forms.ComboBox
        Me.PicTotalStation = New System.Windows.Forms.PictureBox
        Me.BtnTrans = New System.Windows.Forms.Button
        Me.cboPortName = New System.Windows.Forms.ComboBox
        Me.cboBaudRate = New System.Windows.Forms.ComboBox
        Me.cboParity = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.BtnOpen = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.PicDownload = New System.Windows.Forms.PictureBox
        Me.PicUpload = New System.Windows.Forms.PictureBox
        Me.tbToolBar = New System.Windows.Forms.ToolStrip
        Me.tbNewFile = New System.Windows.Forms.ToolStripButton
        Me.tbOpenFile = New System.Windows.Forms.ToolStripButton
        Me.tbSaveFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbPrintFile = New System.Windows.Forms.ToolStripButton
        Me.tbPreview = New System.Windows.Forms.ToolStripButton
        Me.tbPrintSetup = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbFind = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tbCut = New System.Windows.Forms.ToolStripButton
        Me.tbCopy = New System.Windows.Forms.ToolStripButton
        Me.tbPaste = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tbUndo = New System.Windows.Forms.ToolStripButton
        Me.tbRedo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.Properties = New System.Windows.Forms.ToolStripSeparator
        Me.tbProperties = New System.Windows.Forms.ToolStripButton
        Me.Tool_CboFontName = New System.Windows.Forms.ToolStripComboBox
        Me.Tool_CboFontSize = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.tbBold = New System.Windows.Forms.ToolStripButton
        Me.tbItalic = New System.Windows.Forms.ToolStripButton
        Me.tbUnderline = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.tbLeft = New System.Windows.Forms.ToolStripButton
        Me.tbCenter = New System.Windows.Forms.ToolStripButton
        Me.tbRight = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.Split.Panel2.SuspendLayout()
        Me.Split.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicTotalStation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbToolBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupCat, Me.mnuPopupCopy, Me.mnuPopupPaste, Me.ToolStripSeparator5, Me.mnuPopupFont, Me.mnuPopupSelectAll, Me.ToolStripMenuItem1, Me.mnuPopupFind, Me.mnuPopupFindNext, Me.mnuPopupReplace})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(210, 192)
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
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.Stt_LblRow})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 442)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(788, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'Stt_LblRow
        '
        Me.Stt_LblRow.Name = "Stt_LblRow"
        Me.Stt_LblRow.Size = New System.Drawing.Size(0, 17)
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(394, 275)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDocument1
        '
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PageSetupDialog1
        '
        '
        'mnuTeptin
        '
        Me.mnuTeptin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuTeptin0, Me.mnuSave, Me.mnuSaveAs, Me.mnuXuatsangWord, Me.mnuTeptin1, Me.mnuPageSetup, Me.mnuPrintPreview, Me.mnuPrint, Me._mnuRecentFile_0, Me._mnuRecentFile_1, Me._mnuRecentFile_2, Me._mnuRecentFile_3, Me._mnuRecentFile_4, Me._mnuRecentFile_5, Me.mnuTeptin2, Me.mnuThoat})
        Me.mnuTeptin.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTeptin.Name = "mnuTeptin"
        Me.mnuTeptin.Size = New System.Drawing.Size(59, 20)
        Me.mnuTeptin.Text = "&Tệp tin"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = CType(resources.GetObject("mnuFileNew.Image"), System.Drawing.Image)
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(209, 22)
        Me.mnuFileNew.Text = "Tạo tệp tin mới"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = CType(resources.GetObject("mnuFileOpen.Image"), System.Drawing.Image)
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(209, 22)
        Me.mnuFileOpen.Text = "Mở tệp tin"
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(209, 22)
        Me.mnuFileClose.Text = "Đóng tệp tin"
        '
        'mnuTeptin0
        '
        Me.mnuTeptin0.Name = "mnuTeptin0"
        Me.mnuTeptin0.Size = New System.Drawing.Size(206, 6)
        '
        'mnuSave
        '
        Me.mnuSave.Image = CType(resources.GetObject("mnuSave.Image"), System.Drawing.Image)
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(209, 22)
        Me.mnuSave.Text = "Ghi tệp tin"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(209, 22)
        Me.mnuSaveAs.Text = "Đổi tên tệp tin"
        '
        'mnuXuatsangWord
        '
        Me.mnuXuatsangWord.Name = "mnuXuatsangWord"
        Me.mnuXuatsangWord.Size = New System.Drawing.Size(209, 22)
        Me.mnuXuatsangWord.Text = "Xuất sang Word"
        Me.mnuXuatsangWord.Visible = False
        '
        'mnuTeptin1
        '
        Me.mnuTeptin1.Name = "mnuTeptin1"
        Me.mnuTeptin1.Size = New System.Drawing.Size(206, 6)
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Image = CType(resources.GetObject("mnuPageSetup.Image"), System.Drawing.Image)
        Me.mnuPageSetup.Name = "mnuPageSetup"
        Me.mnuPageSetup.Size = New System.Drawing.Size(209, 22)
        Me.mnuPageSetup.Text = "Thiết lập trang in"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Image = CType(resources.GetObject("mnuPrintPreview.Image"), System.Drawing.Image)
        Me.mnuPrintPreview.Name = "mnuPrintPreview"
        Me.mnuPrintPreview.Size = New System.Drawing.Size(209, 22)
        Me.mnuPrintPreview.Text = "Xem trước khi in"
        '
        'mnuPrint
        '
        Me.mnuPrint.Image = CType(resources.GetObject("mnuPrint.Image"), System.Drawing.Image)
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPrint.Size = New System.Drawing.Size(209, 22)
        Me.mnuPrint.Text = "In ấn"
        '
        '_mnuRecentFile_0
        '
        Me._mnuRecentFile_0.Name = "_mnuRecentFile_0"
        Me._mnuRecentFile_0.Size = New System.Drawing.Size(206, 6)
        Me._mnuRecentFile_0.Visible = False
        '
        '_mnuRecentFile_1
        '
        Me._mnuRecentFile_1.Name = "_mnuRecentFile_1"
        Me._mnuRecentFile_1.Size = New System.Drawing.Size(209, 22)
        Me._mnuRecentFile_1.Text = "RecentFile1"
        Me._mnuRecentFile_1.Visible = False
        '
        '_mnuRecentFile_2
        '
        Me._mnuRecentFile_2.Name = "_mnuRecentFile_2"
        Me._mnuRecentFile_2.Size = New System.Drawing.Size(209, 22)
        Me._mnuRecentFile_2.Text = "RecentFile2"
        Me._mnuRecentFile_2.Visible = False
        '
        '_mnuRecentFile_3
        '
        Me._mnuRecentFile_3.Name = "_mnuRecentFile_3"
        Me._mnuRecentFile_3.Size = New System.Drawing.Size(209, 22)
        Me._mnuRecentFile_3.Text = "RecentFile3"
        Me._mnuRecentFile_3.Visible = False
        '
        '_mnuRecentFile_4
        '
        Me._mnuRecentFile_4.Name = "_mnuRecentFile_4"
        Me._mnuRecentFile_4.Size = New System.Drawing.Size(209, 22)
        Me._mnuRecentFile_4.Text = "RecentFile4"
        Me._mnuRecentFile_4.Visible = False
        '
        '_mnuRecentFile_5
        '
        Me._mnuRecentFile_5.Name = "_mnuRecentFile_5"
        Me._mnuRecentFile_5.Size = New System.Drawing.Size(209, 22)
        Me._mnuRecentFile_5.Text = "RecentFile5"
        Me._mnuRecentFile_5.Visible = False
        '
        'mnuTeptin2
        '
        Me.mnuTeptin2.Name = "mnuTeptin2"
        Me.mnuTeptin2.Size = New System.Drawing.Size(206, 6)
        '
        'mnuThoat
        '
        Me.mnuThoat.Name = "mnuThoat"
        Me.mnuThoat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuThoat.Size = New System.Drawing.Size(209, 22)
        Me.mnuThoat.Text = "Thoát"
        '
        'mnuSoanthao
        '
        Me.mnuSoanthao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUndo, Me.mnuRedo, Me.ToolStripSeparator7, Me.mnuCat, Me.mnuSaochep, Me.mnuDan, Me.mnuSoanthao0, Me.mnuDoiphongchu, Me.mnuBoidentatca, Me.mnuSoanthao1, Me.mnuTimkiem, Me.mnuTimtiep, Me.mnuTimvaThay})
        Me.mnuSoanthao.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuSoanthao.Name = "mnuSoanthao"
        Me.mnuSoanthao.Size = New System.Drawing.Size(79, 20)
        Me.mnuSoanthao.Text = "&Soạn thảo"
        '
        'mnuUndo
        '
        Me.mnuUndo.Image = CType(resources.GetObject("mnuUndo.Image"), System.Drawing.Image)
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(209, 22)
        Me.mnuUndo.Text = "Hoàn tác"
        '
        'mnuRedo
        '
        Me.mnuRedo.Image = CType(resources.GetObject("mnuRedo.Image"), System.Drawing.Image)
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuRedo.Size = New System.Drawing.Size(209, 22)
        Me.mnuRedo.Text = "Làm lại"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(206, 6)
        '
        'mnuCat
        '
        Me.mnuCat.Image = CType(resources.GetObject("mnuCat.Image"), System.Drawing.Image)
        Me.mnuCat.Name = "mnuCat"
        Me.mnuCat.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuCat.Size = New System.Drawing.Size(209, 22)
        Me.mnuCat.Text = "Cắt"
        '
        'mnuSaochep
        '
        Me.mnuSaochep.Image = CType(resources.GetObject("mnuSaochep.Image"), System.Drawing.Image)
        Me.mnuSaochep.Name = "mnuSaochep"
        Me.mnuSaochep.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuSaochep.Size = New System.Drawing.Size(209, 22)
        Me.mnuSaochep.Text = "Sao chép"
        '
        'mnuDan
        '
        Me.mnuDan.Image = CType(resources.GetObject("mnuDan.Image"), System.Drawing.Image)
        Me.mnuDan.Name = "mnuDan"
        Me.mnuDan.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuDan.Size = New System.Drawing.Size(209, 22)
        Me.mnuDan.Text = "Dán"
        '
        'mnuSoanthao0
        '
        Me.mnuSoanthao0.Name = "mnuSoanthao0"
        Me.mnuSoanthao0.Size = New System.Drawing.Size(206, 6)
        '
        'mnuDoiphongchu
        '
        Me.mnuDoiphongchu.Image = CType(resources.GetObject("mnuDoiphongchu.Image"), System.Drawing.Image)
        Me.mnuDoiphongchu.Name = "mnuDoiphongchu"
        Me.mnuDoiphongchu.Size = New System.Drawing.Size(209, 22)
        Me.mnuDoiphongchu.Text = "Đổi phông chữ"
        '
        'mnuBoidentatca
        '
        Me.mnuBoidentatca.Name = "mnuBoidentatca"
        Me.mnuBoidentatca.Size = New System.Drawing.Size(209, 22)
        Me.mnuBoidentatca.Text = "Bôi đen toàn bộ"
        '
        'mnuSoanthao1
        '
        Me.mnuSoanthao1.Name = "mnuSoanthao1"
        Me.mnuSoanthao1.Size = New System.Drawing.Size(206, 6)
        '
        'mnuTimkiem
        '
        Me.mnuTimkiem.Image = CType(resources.GetObject("mnuTimkiem.Image"), System.Drawing.Image)
        Me.mnuTimkiem.Name = "mnuTimkiem"
        Me.mnuTimkiem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuTimkiem.Size = New System.Drawing.Size(209, 22)
        Me.mnuTimkiem.Text = "Tìm kiếm"
        '
        'mnuTimtiep
        '
        Me.mnuTimtiep.Image = CType(resources.GetObject("mnuTimtiep.Image"), System.Drawing.Image)
        Me.mnuTimtiep.Name = "mnuTimtiep"
        Me.mnuTimtiep.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuTimtiep.Size = New System.Drawing.Size(209, 22)
        Me.mnuTimtiep.Text = "Tìm tiếp"
        '
        'mnuTimvaThay
        '
        Me.mnuTimvaThay.Name = "mnuTimvaThay"
        Me.mnuTimvaThay.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuTimvaThay.Size = New System.Drawing.Size(209, 22)
        Me.mnuTimvaThay.Text = "Tìm và thay thế"
        '
        'mnuHienthi
        '
        Me.mnuHienthi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThanhcongcu, Me.mnuThanhtrangthai})
        Me.mnuHienthi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuHienthi.Name = "mnuHienthi"
        Me.mnuHienthi.Size = New System.Drawing.Size(64, 20)
        Me.mnuHienthi.Text = "&Hiện thị"
        '
        'mnuThanhcongcu
        '
        Me.mnuThanhcongcu.Checked = True
        Me.mnuThanhcongcu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuThanhcongcu.Name = "mnuThanhcongcu"
        Me.mnuThanhcongcu.Size = New System.Drawing.Size(169, 22)
        Me.mnuThanhcongcu.Text = "Thanh công cụ"
        '
        'mnuThanhtrangthai
        '
        Me.mnuThanhtrangthai.Checked = True
        Me.mnuThanhtrangthai.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuThanhtrangthai.Name = "mnuThanhtrangthai"
        Me.mnuThanhtrangthai.Size = New System.Drawing.Size(169, 22)
        Me.mnuThanhtrangthai.Text = "Thanh trạng thái"
        '
        'mnuTrogiup
        '
        Me.mnuTrogiup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHuongdansudung})
        Me.mnuTrogiup.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuTrogiup.Name = "mnuTrogiup"
        Me.mnuTrogiup.Size = New System.Drawing.Size(71, 20)
        Me.mnuTrogiup.Text = "Trợ &Giúp"
        '
        'mnuHuongdansudung
        '
        Me.mnuHuongdansudung.Image = CType(resources.GetObject("mnuHuongdansudung.Image"), System.Drawing.Image)
        Me.mnuHuongdansudung.Name = "mnuHuongdansudung"
        Me.mnuHuongdansudung.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHuongdansudung.Size = New System.Drawing.Size(217, 22)
        Me.mnuHuongdansudung.Text = "Hướng dẫn sử dụng"
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTeptin, Me.mnuSoanthao, Me.mnuHienthi, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(788, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'rtfText
        '
        Me.rtfText.ContextMenuStrip = Me.ContextMenuStrip1
        Me.rtfText.Font = New System.Drawing.Font(".VnCourier", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfText.Location = New System.Drawing.Point(7, 49)
        Me.rtfText.Name = "rtfText"
        Me.rtfText.Size = New System.Drawing.Size(545, 316)
        Me.rtfText.TabIndex = 0
        Me.rtfText.Text = ""
        Me.rtfText.WordWrap = False
        '
        'Split
        '
        Me.Split.BackColor = System.Drawing.SystemColors.Control
        Me.Split.Dock = System.Windows.Forms.DockStyle.Right
        Me.Split.Location = New System.Drawing.Point(270, 24)
        Me.Split.Name = "Split"
        '
        'Split.Panel1
        '
        Me.Split.Panel1.BackColor = System.Drawing.SystemColors.Control
        '
        'Split.Panel2
        '
        Me.Split.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Split.Panel2.Controls.Add(Me.GroupBox1)
        Me.Split.Size = New System.Drawing.Size(518, 418)
        Me.Split.SplitterDistance = 328
        Me.Split.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdExit)
        Me.GroupBox1.Controls.Add(Me.PicProcess)
        Me.GroupBox1.Controls.Add(Me.lbProssec)
        Me.GroupBox1.Controls.Add(Me.cboStopBits)
        Me.GroupBox1.Controls.Add(Me.cboDataBits)
        Me.GroupBox1.Controls.Add(Me.PicTotalStation)
        Me.GroupBox1.Controls.Add(Me.BtnTrans)
        Me.GroupBox1.Controls.Add(Me.cboPortName)
        Me.GroupBox1.Controls.Add(Me.cboBaudRate)
        Me.GroupBox1.Controls.Add(Me.cboParity)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.BtnOpen)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.PicDownload)
        Me.GroupBox1.Controls.Add(Me.PicUpload)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(6, -2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(174, 384)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cài đặt thông số cổng COM"
        '
        'cmdExit
        '
        Me.cmdExit.AutoSize = True
        Me.cmdExit.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cmdExit.Location = New System.Drawing.Point(44, 316)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(86, 27)
        Me.cmdExit.TabIndex = 45
        Me.cmdExit.Text = "Thoát"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'PicProcess
        '
        Me.PicProcess.Image = CType(resources.GetObject("PicProcess.Image"), System.Drawing.Image)
        Me.PicProcess.Location = New System.Drawing.Point(32, 251)
        Me.PicProcess.Name = "PicProcess"
        Me.PicProcess.Size = New System.Drawing.Size(110, 10)
        Me.PicProcess.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicProcess.TabIndex = 44
        Me.PicProcess.TabStop = False
        Me.PicProcess.Visible = False
        '
        'lbProssec
        '
        Me.lbProssec.AutoSize = True
        Me.lbProssec.Location = New System.Drawing.Point(38, 349)
        Me.lbProssec.Name = "lbProssec"
        Me.lbProssec.Size = New System.Drawing.Size(0, 15)
        Me.lbProssec.TabIndex = 44
        '
        'cboStopBits
        '
        Me.cboStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStopBits.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cboStopBits.FormattingEnabled = True
        Me.cboStopBits.Items.AddRange(New Object() {"1", "2"})
        Me.cboStopBits.Location = New System.Drawing.Point(97, 166)
        Me.cboStopBits.Name = "cboStopBits"
        Me.cboStopBits.Size = New System.Drawing.Size(67, 23)
        Me.cboStopBits.TabIndex = 26
        '
        'cboDataBits
        '
        Me.cboDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataBits.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cboDataBits.FormattingEnabled = True
        Me.cboDataBits.Items.AddRange(New Object() {"7", "8"})
        Me.cboDataBits.Location = New System.Drawing.Point(97, 129)
        Me.cboDataBits.Name = "cboDataBits"
        Me.cboDataBits.Size = New System.Drawing.Size(67, 23)
        Me.cboDataBits.TabIndex = 12
        '
        'PicTotalStation
        '
        Me.PicTotalStation.Image = CType(resources.GetObject("PicTotalStation.Image"), System.Drawing.Image)
        Me.PicTotalStation.Location = New System.Drawing.Point(8, 342)
        Me.PicTotalStation.Name = "PicTotalStation"
        Me.PicTotalStation.Size = New System.Drawing.Size(22, 25)
        Me.PicTotalStation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicTotalStation.TabIndex = 38
        Me.PicTotalStation.TabStop = False
        Me.PicTotalStation.Visible = False
        '
        'BtnTrans
        '
        Me.BtnTrans.AutoSize = True
        Me.BtnTrans.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.BtnTrans.Image = CType(resources.GetObject("BtnTrans.Image"), System.Drawing.Image)
        Me.BtnTrans.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnTrans.Location = New System.Drawing.Point(32, 264)
        Me.BtnTrans.Name = "BtnTrans"
        Me.BtnTrans.Size = New System.Drawing.Size(110, 43)
        Me.BtnTrans.TabIndex = 29
        Me.BtnTrans.Text = "Gửi vào TĐĐT"
        Me.BtnTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnTrans.UseVisualStyleBackColor = True
        '
        'cboPortName
        '
        Me.cboPortName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortName.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cboPortName.FormattingEnabled = True
        Me.cboPortName.Location = New System.Drawing.Point(97, 22)
        Me.cboPortName.Name = "cboPortName"
        Me.cboPortName.Size = New System.Drawing.Size(67, 23)
        Me.cboPortName.TabIndex = 6
        '
        'cboBaudRate
        '
        Me.cboBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaudRate.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cboBaudRate.FormattingEnabled = True
        Me.cboBaudRate.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "14400", "19200", "28800", "38400"})
        Me.cboBaudRate.Location = New System.Drawing.Point(97, 57)
        Me.cboBaudRate.Name = "cboBaudRate"
        Me.cboBaudRate.Size = New System.Drawing.Size(67, 23)
        Me.cboBaudRate.TabIndex = 8
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.cboParity.Location = New System.Drawing.Point(97, 94)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(67, 23)
        Me.cboParity.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label13.Location = New System.Drawing.Point(13, 165)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 30)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Số bít dừng" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(StopBits)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 30)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Địa chỉ cổng" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(PortName)  "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnOpen
        '
        Me.BtnOpen.AutoSize = True
        Me.BtnOpen.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.BtnOpen.Image = CType(resources.GetObject("BtnOpen.Image"), System.Drawing.Image)
        Me.BtnOpen.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnOpen.Location = New System.Drawing.Point(32, 206)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(110, 43)
        Me.BtnOpen.TabIndex = 28
        Me.BtnOpen.Text = "Tải vào MT"
        Me.BtnOpen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnOpen.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(7, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 30)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Kiểm tra chẵn lẻ " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Parity)   "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(10, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 30)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Số bít dữ liệu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(DataBits)  "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 30)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Tốc độ truyền" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(BaudRate)  "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicDownload
        '
        Me.PicDownload.Image = CType(resources.GetObject("PicDownload.Image"), System.Drawing.Image)
        Me.PicDownload.Location = New System.Drawing.Point(6, 340)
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
        Me.PicUpload.Location = New System.Drawing.Point(6, 340)
        Me.PicUpload.Name = "PicUpload"
        Me.PicUpload.Size = New System.Drawing.Size(162, 34)
        Me.PicUpload.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicUpload.TabIndex = 36
        Me.PicUpload.TabStop = False
        Me.PicUpload.Visible = False
        '
        'tbToolBar
        '
        Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator1, Me.tbPrintFile, Me.tbPreview, Me.tbPrintSetup, Me.ToolStripSeparator2, Me.tbFind, Me.ToolStripSeparator3, Me.tbCut, Me.tbCopy, Me.tbPaste, Me.ToolStripSeparator4, Me.tbUndo, Me.tbRedo, Me.ToolStripSeparator6, Me.Properties, Me.tbProperties, Me.Tool_CboFontName, Me.Tool_CboFontSize, Me.ToolStripSeparator9, Me.tbBold, Me.tbItalic, Me.tbUnderline, Me.ToolStripSeparator8, Me.tbLeft, Me.tbCenter, Me.tbRight, Me.ToolStripButton1})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 24)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(270, 27)
        Me.tbToolBar.TabIndex = 6
        Me.tbToolBar.Text = "ToolStrip1"
        '
        'tbNewFile
        '
        Me.tbNewFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNewFile.Image = CType(resources.GetObject("tbNewFile.Image"), System.Drawing.Image)
        Me.tbNewFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNewFile.Name = "tbNewFile"
        Me.tbNewFile.Size = New System.Drawing.Size(23, 24)
        Me.tbNewFile.Text = "New"
        Me.tbNewFile.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.tbNewFile.ToolTipText = "Tạo tệp mới"
        '
        'tbOpenFile
        '
        Me.tbOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbOpenFile.Image = CType(resources.GetObject("tbOpenFile.Image"), System.Drawing.Image)
        Me.tbOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbOpenFile.Name = "tbOpenFile"
        Me.tbOpenFile.Size = New System.Drawing.Size(23, 24)
        Me.tbOpenFile.Text = "Open"
        Me.tbOpenFile.ToolTipText = "Mở tệp"
        '
        'tbSaveFile
        '
        Me.tbSaveFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveFile.Image = CType(resources.GetObject("tbSaveFile.Image"), System.Drawing.Image)
        Me.tbSaveFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSaveFile.Name = "tbSaveFile"
        Me.tbSaveFile.Size = New System.Drawing.Size(23, 24)
        Me.tbSaveFile.Text = "Save"
        Me.tbSaveFile.ToolTipText = "Lưu tệp tin"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'tbPrintFile
        '
        Me.tbPrintFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrintFile.Image = CType(resources.GetObject("tbPrintFile.Image"), System.Drawing.Image)
        Me.tbPrintFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPrintFile.Name = "tbPrintFile"
        Me.tbPrintFile.Size = New System.Drawing.Size(23, 24)
        Me.tbPrintFile.Text = "ToolStripButton4"
        Me.tbPrintFile.ToolTipText = "In tệp tin"
        '
        'tbPreview
        '
        Me.tbPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPreview.Image = CType(resources.GetObject("tbPreview.Image"), System.Drawing.Image)
        Me.tbPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPreview.Name = "tbPreview"
        Me.tbPreview.Size = New System.Drawing.Size(23, 24)
        Me.tbPreview.Text = "ToolStripButton5"
        Me.tbPreview.ToolTipText = "Xem trước khi in"
        '
        'tbPrintSetup
        '
        Me.tbPrintSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrintSetup.Image = CType(resources.GetObject("tbPrintSetup.Image"), System.Drawing.Image)
        Me.tbPrintSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPrintSetup.Name = "tbPrintSetup"
        Me.tbPrintSetup.Size = New System.Drawing.Size(23, 24)
        Me.tbPrintSetup.ToolTipText = "Thiết lập trang in"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'tbFind
        '
        Me.tbFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbFind.Image = CType(resources.GetObject("tbFind.Image"), System.Drawing.Image)
        Me.tbFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbFind.Name = "tbFind"
        Me.tbFind.Size = New System.Drawing.Size(23, 24)
        Me.tbFind.Text = "ToolStripButton6"
        Me.tbFind.ToolTipText = "Tìm kiếm"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'tbCut
        '
        Me.tbCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCut.Image = CType(resources.GetObject("tbCut.Image"), System.Drawing.Image)
        Me.tbCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCut.Name = "tbCut"
        Me.tbCut.Size = New System.Drawing.Size(23, 24)
        Me.tbCut.Text = "ToolStripButton7"
        Me.tbCut.ToolTipText = "Cắt"
        '
        'tbCopy
        '
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.Image = CType(resources.GetObject("tbCopy.Image"), System.Drawing.Image)
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Size = New System.Drawing.Size(23, 24)
        Me.tbCopy.Text = "ToolStripButton8"
        Me.tbCopy.ToolTipText = "Sao chép"
        '
        'tbPaste
        '
        Me.tbPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPaste.Image = CType(resources.GetObject("tbPaste.Image"), System.Drawing.Image)
        Me.tbPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPaste.Name = "tbPaste"
        Me.tbPaste.Size = New System.Drawing.Size(23, 20)
        Me.tbPaste.Text = "ToolStripButton9"
        Me.tbPaste.ToolTipText = "Dán"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tbUndo
        '
        Me.tbUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbUndo.Image = CType(resources.GetObject("tbUndo.Image"), System.Drawing.Image)
        Me.tbUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUndo.Name = "tbUndo"
        Me.tbUndo.Size = New System.Drawing.Size(23, 20)
        Me.tbUndo.Text = "ToolStripButton1"
        Me.tbUndo.ToolTipText = "Hoàn tác"
        '
        'tbRedo
        '
        Me.tbRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRedo.Image = CType(resources.GetObject("tbRedo.Image"), System.Drawing.Image)
        Me.tbRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRedo.Name = "tbRedo"
        Me.tbRedo.Size = New System.Drawing.Size(23, 20)
        Me.tbRedo.Text = "ToolStripButton2"
        Me.tbRedo.ToolTipText = "Làm lại"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'Properties
        '
        Me.Properties.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Properties.Name = "Properties"
        Me.Properties.Size = New System.Drawing.Size(6, 25)
        '
        'tbProperties
        '
        Me.tbProperties.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbProperties.Checked = True
        Me.tbProperties.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbProperties.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbProperties.Image = CType(resources.GetObject("tbProperties.Image"), System.Drawing.Image)
        Me.tbProperties.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbProperties.Name = "tbProperties"
        Me.tbProperties.Size = New System.Drawing.Size(23, 20)
        '
        'Tool_CboFontName
        '
        Me.Tool_CboFontName.DropDownHeight = 210
        Me.Tool_CboFontName.IntegralHeight = False
        Me.Tool_CboFontName.Name = "Tool_CboFontName"
        Me.Tool_CboFontName.Size = New System.Drawing.Size(121, 23)
        '
        'Tool_CboFontSize
        '
        Me.Tool_CboFontSize.AutoSize = False
        Me.Tool_CboFontSize.DropDownHeight = 210
        Me.Tool_CboFontSize.IntegralHeight = False
        Me.Tool_CboFontSize.Name = "Tool_CboFontSize"
        Me.Tool_CboFontSize.Size = New System.Drawing.Size(40, 23)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'tbBold
        '
        Me.tbBold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbBold.Image = CType(resources.GetObject("tbBold.Image"), System.Drawing.Image)
        Me.tbBold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbBold.Name = "tbBold"
        Me.tbBold.Size = New System.Drawing.Size(23, 20)
        Me.tbBold.Text = "Bold"
        Me.tbBold.ToolTipText = "Chữ đậm"
        '
        'tbItalic
        '
        Me.tbItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbItalic.Image = CType(resources.GetObject("tbItalic.Image"), System.Drawing.Image)
        Me.tbItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbItalic.Name = "tbItalic"
        Me.tbItalic.Size = New System.Drawing.Size(23, 20)
        Me.tbItalic.Text = "Italic"
        Me.tbItalic.ToolTipText = "Chữ nghiêng"
        '
        'tbUnderline
        '
        Me.tbUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbUnderline.Image = CType(resources.GetObject("tbUnderline.Image"), System.Drawing.Image)
        Me.tbUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUnderline.Name = "tbUnderline"
        Me.tbUnderline.Size = New System.Drawing.Size(23, 20)
        Me.tbUnderline.Text = "Underline"
        Me.tbUnderline.ToolTipText = "Chữ gạch chân"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'tbLeft
        '
        Me.tbLeft.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbLeft.Image = CType(resources.GetObject("tbLeft.Image"), System.Drawing.Image)
        Me.tbLeft.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbLeft.Name = "tbLeft"
        Me.tbLeft.Size = New System.Drawing.Size(23, 20)
        Me.tbLeft.Text = "Left"
        Me.tbLeft.ToolTipText = "Căn lề trái"
        '
        'tbCenter
        '
        Me.tbCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCenter.Image = CType(resources.GetObject("tbCenter.Image"), System.Drawing.Image)
        Me.tbCenter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCenter.Name = "tbCenter"
        Me.tbCenter.Size = New System.Drawing.Size(23, 20)
        Me.tbCenter.Text = "Center"
        Me.tbCenter.ToolTipText = "Căn lề giữa"
        '
        'tbRight
        '
        Me.tbRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRight.Image = CType(resources.GetObject("tbRight.Image"), System.Drawing.Image)
        Me.tbRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRight.Name = "tbRight"
        Me.tbRight.Size = New System.Drawing.Size(23, 20)
        Me.tbRight.Text = "Right"
        Me.tbRight.ToolTipText = "Căn lề phải"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'frmTrut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(788, 464)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.rtfText)
        Me.Controls.Add(Me.Split)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmTrut"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Split.Panel2.ResumeLayout(False)
        Me.Split.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicProcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicTotalStation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicDownload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicUpload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupCat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Public WithEvents mnuTeptin As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTeptin0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXuatsangWord As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTeptin1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuRecentFile_0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents _mnuRecentFile_1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuRecentFile_2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuRecentFile_3 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuRecentFile_4 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents _mnuRecentFile_5 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTeptin2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuThoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSoanthao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSaochep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSoanthao0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDoiphongchu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuBoidentatca As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSoanthao1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTimkiem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHienthi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuThanhcongcu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuThanhtrangthai As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdansudung As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents rtfText As System.Windows.Forms.RichTextBox
    Friend WithEvents Split As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Stt_LblRow As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuTimtiep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTimvaThay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents PicProcess As System.Windows.Forms.PictureBox
    Friend WithEvents lbProssec As System.Windows.Forms.Label
    Friend WithEvents cboStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents PicTotalStation As System.Windows.Forms.PictureBox
    Friend WithEvents BtnTrans As System.Windows.Forms.Button
    Friend WithEvents cboPortName As System.Windows.Forms.ComboBox
    Friend WithEvents cboBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnOpen As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PicDownload As System.Windows.Forms.PictureBox
    Friend WithEvents PicUpload As System.Windows.Forms.PictureBox
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbNewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbOpenFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbPrintFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPrintSetup As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbFind As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Properties As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbProperties As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool_CboFontName As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Tool_CboFontSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbBold As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbItalic As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbUnderline As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbLeft As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbCenter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbRight As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
#End Region
End Class
