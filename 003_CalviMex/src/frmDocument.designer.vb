Partial Class frmDocument
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDocument))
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
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tbToolBar = New System.Windows.Forms.ToolStrip
        Me.tbNewFile = New System.Windows.Forms.ToolStripButton
        Me.tbOpenFile = New System.Windows.Forms.ToolStripButton
        Me.tbSaveFile = New System.Windows.Forms.ToolStripButton
        Me.tbPrintFile = New System.Windows.Forms.ToolStripButton
        Me.tbPreview = New System.Windows.Forms.ToolStripButton
        Me.tbPrintSetup = New System.Windows.Forms.ToolStripButton
        Me.tbFind = New System.Windows.Forms.ToolStripButton
        Me.tbCut = New System.Windows.Forms.ToolStripButton
        Me.tbCopy = New System.Windows.Forms.ToolStripButton
        Me.tbPaste = New System.Windows.Forms.ToolStripButton
        Me.tbUndo = New System.Windows.Forms.ToolStripButton
        Me.tbRedo = New System.Windows.Forms.ToolStripButton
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
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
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
        Me.mnuHienthi1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDrawing = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGoogleMaps = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXulyluoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUtdcpt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBsdcpt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXulyluoi0 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUtdctd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBsdctd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXulyluoi1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFFFL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUtmbpt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBsmbpt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXulyluoi2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUtmbtd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBsmbtd = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBientapGPS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMakeGPS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSodoTC = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSodoMB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMakeKQBSMB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuQuantrac = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDanhgia_doondinh_moclun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBSLun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVematcatLun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVeBieudolun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTinhcacthamsochuyendichlun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDubaolun = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTinhtoanbiendang1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDanhgia_doondinh_mocCDngang = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBSQTCDN = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTinhcacthongso_chuyendichngan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuyendoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuyendoiXY = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuyendoiXYZ = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuyendoi0 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChuyendoiBLXY = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuyendoiBLHXYZ = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCDWGS84VN2000 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuyendoi1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChuyenXYgiuacacmuichieu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewGoogleMaps = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDochitiet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChuyendoiCot = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTrutsolieu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChitiet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDosau = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPhundiem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDraw = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCalviMexforCAD = New System.Windows.Forms.ToolStripMenuItem
        Me.mnSannen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrogiup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHuongdansudung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpOnline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVeBanquyen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTrogiup0 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuThongtintacgia = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.rtfText = New System.Windows.Forms.RichTextBox
        Me.Split = New System.Windows.Forms.SplitContainer
        Me.CboUser = New System.Windows.Forms.ComboBox
        Me.cboPattern = New System.Windows.Forms.ComboBox
        Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.Dir1 = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.Drive1 = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tbToolBar.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        CType(Me.Split, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Split.Panel2.SuspendLayout()
        Me.Split.SuspendLayout()
        Me.SuspendLayout()
        '
        'dlgCommonDialogFont
        '
        Me.dlgCommonDialogFont.Color = System.Drawing.SystemColors.ControlText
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
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 542)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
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
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tbToolBar
        '
        Me.tbToolBar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator1, Me.tbPrintFile, Me.tbPreview, Me.tbPrintSetup, Me.ToolStripSeparator2, Me.tbFind, Me.ToolStripSeparator3, Me.tbCut, Me.tbCopy, Me.tbPaste, Me.ToolStripSeparator4, Me.tbUndo, Me.tbRedo, Me.ToolStripSeparator6, Me.Properties, Me.tbProperties, Me.Tool_CboFontName, Me.Tool_CboFontSize, Me.ToolStripSeparator9, Me.tbBold, Me.tbItalic, Me.tbUnderline, Me.ToolStripSeparator8, Me.tbLeft, Me.tbCenter, Me.tbRight, Me.ToolStripButton1})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 24)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Size = New System.Drawing.Size(784, 25)
        Me.tbToolBar.TabIndex = 3
        Me.tbToolBar.Text = "ToolStrip1"
        '
        'tbNewFile
        '
        Me.tbNewFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbNewFile.Image = CType(resources.GetObject("tbNewFile.Image"), System.Drawing.Image)
        Me.tbNewFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbNewFile.Name = "tbNewFile"
        Me.tbNewFile.Size = New System.Drawing.Size(23, 22)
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
        Me.tbOpenFile.Size = New System.Drawing.Size(23, 22)
        Me.tbOpenFile.Text = "Open"
        Me.tbOpenFile.ToolTipText = "Mở tệp"
        '
        'tbSaveFile
        '
        Me.tbSaveFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbSaveFile.Image = CType(resources.GetObject("tbSaveFile.Image"), System.Drawing.Image)
        Me.tbSaveFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbSaveFile.Name = "tbSaveFile"
        Me.tbSaveFile.Size = New System.Drawing.Size(23, 22)
        Me.tbSaveFile.Text = "Save"
        Me.tbSaveFile.ToolTipText = "Lưu tệp tin"
        '
        'tbPrintFile
        '
        Me.tbPrintFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrintFile.Image = CType(resources.GetObject("tbPrintFile.Image"), System.Drawing.Image)
        Me.tbPrintFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPrintFile.Name = "tbPrintFile"
        Me.tbPrintFile.Size = New System.Drawing.Size(23, 22)
        Me.tbPrintFile.Text = "ToolStripButton4"
        Me.tbPrintFile.ToolTipText = "In tệp tin"
        '
        'tbPreview
        '
        Me.tbPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPreview.Image = CType(resources.GetObject("tbPreview.Image"), System.Drawing.Image)
        Me.tbPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPreview.Name = "tbPreview"
        Me.tbPreview.Size = New System.Drawing.Size(23, 22)
        Me.tbPreview.Text = "ToolStripButton5"
        Me.tbPreview.ToolTipText = "Xem trước khi in"
        '
        'tbPrintSetup
        '
        Me.tbPrintSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPrintSetup.Image = CType(resources.GetObject("tbPrintSetup.Image"), System.Drawing.Image)
        Me.tbPrintSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPrintSetup.Name = "tbPrintSetup"
        Me.tbPrintSetup.Size = New System.Drawing.Size(23, 22)
        Me.tbPrintSetup.ToolTipText = "Thiết lập trang in"
        '
        'tbFind
        '
        Me.tbFind.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbFind.Image = CType(resources.GetObject("tbFind.Image"), System.Drawing.Image)
        Me.tbFind.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbFind.Name = "tbFind"
        Me.tbFind.Size = New System.Drawing.Size(23, 22)
        Me.tbFind.Text = "ToolStripButton6"
        Me.tbFind.ToolTipText = "Tìm kiếm"
        '
        'tbCut
        '
        Me.tbCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCut.Image = CType(resources.GetObject("tbCut.Image"), System.Drawing.Image)
        Me.tbCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCut.Name = "tbCut"
        Me.tbCut.Size = New System.Drawing.Size(23, 22)
        Me.tbCut.Text = "ToolStripButton7"
        Me.tbCut.ToolTipText = "Cắt"
        '
        'tbCopy
        '
        Me.tbCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCopy.Image = CType(resources.GetObject("tbCopy.Image"), System.Drawing.Image)
        Me.tbCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCopy.Name = "tbCopy"
        Me.tbCopy.Size = New System.Drawing.Size(23, 22)
        Me.tbCopy.Text = "ToolStripButton8"
        Me.tbCopy.ToolTipText = "Sao chép"
        '
        'tbPaste
        '
        Me.tbPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbPaste.Image = CType(resources.GetObject("tbPaste.Image"), System.Drawing.Image)
        Me.tbPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPaste.Name = "tbPaste"
        Me.tbPaste.Size = New System.Drawing.Size(23, 22)
        Me.tbPaste.Text = "ToolStripButton9"
        Me.tbPaste.ToolTipText = "Dán"
        '
        'tbUndo
        '
        Me.tbUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbUndo.Image = CType(resources.GetObject("tbUndo.Image"), System.Drawing.Image)
        Me.tbUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUndo.Name = "tbUndo"
        Me.tbUndo.Size = New System.Drawing.Size(23, 22)
        Me.tbUndo.Text = "ToolStripButton1"
        Me.tbUndo.ToolTipText = "Hoàn tác"
        '
        'tbRedo
        '
        Me.tbRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRedo.Image = CType(resources.GetObject("tbRedo.Image"), System.Drawing.Image)
        Me.tbRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRedo.Name = "tbRedo"
        Me.tbRedo.Size = New System.Drawing.Size(23, 22)
        Me.tbRedo.Text = "ToolStripButton2"
        Me.tbRedo.ToolTipText = "Làm lại"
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
        Me.tbProperties.Size = New System.Drawing.Size(23, 22)
        '
        'Tool_CboFontName
        '
        Me.Tool_CboFontName.DropDownHeight = 210
        Me.Tool_CboFontName.IntegralHeight = False
        Me.Tool_CboFontName.Name = "Tool_CboFontName"
        Me.Tool_CboFontName.Size = New System.Drawing.Size(121, 25)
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
        Me.tbBold.Size = New System.Drawing.Size(23, 22)
        Me.tbBold.Text = "Bold"
        Me.tbBold.ToolTipText = "Chữ đậm"
        '
        'tbItalic
        '
        Me.tbItalic.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbItalic.Image = CType(resources.GetObject("tbItalic.Image"), System.Drawing.Image)
        Me.tbItalic.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbItalic.Name = "tbItalic"
        Me.tbItalic.Size = New System.Drawing.Size(23, 22)
        Me.tbItalic.Text = "Italic"
        Me.tbItalic.ToolTipText = "Chữ nghiêng"
        '
        'tbUnderline
        '
        Me.tbUnderline.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbUnderline.Image = CType(resources.GetObject("tbUnderline.Image"), System.Drawing.Image)
        Me.tbUnderline.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbUnderline.Name = "tbUnderline"
        Me.tbUnderline.Size = New System.Drawing.Size(23, 22)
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
        Me.tbLeft.Size = New System.Drawing.Size(23, 22)
        Me.tbLeft.Text = "Left"
        Me.tbLeft.ToolTipText = "Căn lề trái"
        '
        'tbCenter
        '
        Me.tbCenter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbCenter.Image = CType(resources.GetObject("tbCenter.Image"), System.Drawing.Image)
        Me.tbCenter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbCenter.Name = "tbCenter"
        Me.tbCenter.Size = New System.Drawing.Size(23, 22)
        Me.tbCenter.Text = "Center"
        Me.tbCenter.ToolTipText = "Căn lề giữa"
        '
        'tbRight
        '
        Me.tbRight.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbRight.Image = CType(resources.GetObject("tbRight.Image"), System.Drawing.Image)
        Me.tbRight.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRight.Name = "tbRight"
        Me.tbRight.Size = New System.Drawing.Size(23, 22)
        Me.tbRight.Text = "Right"
        Me.tbRight.ToolTipText = "Căn lề phải"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'mnuTeptin
        '
        Me.mnuTeptin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.mnuFileClose, Me.mnuTeptin0, Me.mnuSave, Me.mnuSaveAs, Me.mnuXuatsangWord, Me.mnuTeptin1, Me.mnuPageSetup, Me.mnuPrintPreview, Me.mnuPrint, Me._mnuRecentFile_0, Me.RecentToolStripMenuItem, Me.mnuTeptin2, Me.mnuThoat})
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
        Me.mnuFileClose.Visible = False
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
        'RecentToolStripMenuItem
        '
        Me.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem"
        Me.RecentToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.RecentToolStripMenuItem.Text = "Các tệp đã mở"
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
        Me.mnuHienthi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThanhcongcu, Me.mnuThanhtrangthai, Me.mnuHienthi1, Me.mnuDrawing, Me.mnuGoogleMaps})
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
        Me.mnuThanhcongcu.Size = New System.Drawing.Size(236, 22)
        Me.mnuThanhcongcu.Text = "Thanh công cụ"
        '
        'mnuThanhtrangthai
        '
        Me.mnuThanhtrangthai.Checked = True
        Me.mnuThanhtrangthai.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuThanhtrangthai.Name = "mnuThanhtrangthai"
        Me.mnuThanhtrangthai.Size = New System.Drawing.Size(236, 22)
        Me.mnuThanhtrangthai.Text = "Thanh trạng thái"
        '
        'mnuHienthi1
        '
        Me.mnuHienthi1.Name = "mnuHienthi1"
        Me.mnuHienthi1.Size = New System.Drawing.Size(233, 6)
        '
        'mnuDrawing
        '
        Me.mnuDrawing.Image = CType(resources.GetObject("mnuDrawing.Image"), System.Drawing.Image)
        Me.mnuDrawing.Name = "mnuDrawing"
        Me.mnuDrawing.Size = New System.Drawing.Size(236, 22)
        Me.mnuDrawing.Text = "Giao diện đồ hoạ"
        '
        'mnuGoogleMaps
        '
        Me.mnuGoogleMaps.Name = "mnuGoogleMaps"
        Me.mnuGoogleMaps.Size = New System.Drawing.Size(236, 22)
        Me.mnuGoogleMaps.Text = "Xem điểm trên GoogleMaps"
        '
        'mnuXulyluoi
        '
        Me.mnuXulyluoi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuUtdcpt, Me.mnuBsdcpt, Me.mnuXulyluoi0, Me.mnuUtdctd, Me.mnuBsdctd, Me.mnuXulyluoi1, Me.mnuFFFL, Me.ToolStripSeparator15, Me.mnuUtmbpt, Me.mnuBsmbpt, Me.mnuXulyluoi2, Me.mnuUtmbtd, Me.mnuBsmbtd, Me.ToolStripSeparator13, Me.mnuBientapGPS, Me.mnuMakeGPS, Me.mnuSodoTC, Me.mnuSodoMB, Me.mnuMakeKQBSMB})
        Me.mnuXulyluoi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuXulyluoi.Name = "mnuXulyluoi"
        Me.mnuXulyluoi.Size = New System.Drawing.Size(78, 20)
        Me.mnuXulyluoi.Text = "&Xử lý lưới"
        '
        'mnuUtdcpt
        '
        Me.mnuUtdcpt.Name = "mnuUtdcpt"
        Me.mnuUtdcpt.Size = New System.Drawing.Size(280, 22)
        Me.mnuUtdcpt.Text = "Ước tính lưới độ cao phụ thuộc"
        '
        'mnuBsdcpt
        '
        Me.mnuBsdcpt.Name = "mnuBsdcpt"
        Me.mnuBsdcpt.Size = New System.Drawing.Size(280, 22)
        Me.mnuBsdcpt.Text = "Bình sai lưới độ cao phụ thuộc"
        '
        'mnuXulyluoi0
        '
        Me.mnuXulyluoi0.Name = "mnuXulyluoi0"
        Me.mnuXulyluoi0.Size = New System.Drawing.Size(277, 6)
        '
        'mnuUtdctd
        '
        Me.mnuUtdctd.Name = "mnuUtdctd"
        Me.mnuUtdctd.Size = New System.Drawing.Size(280, 22)
        Me.mnuUtdctd.Text = "Ước tính lưới độ cao tự do"
        '
        'mnuBsdctd
        '
        Me.mnuBsdctd.Name = "mnuBsdctd"
        Me.mnuBsdctd.Size = New System.Drawing.Size(280, 22)
        Me.mnuBsdctd.Text = "Bình sai lưới độ cao tự do"
        '
        'mnuXulyluoi1
        '
        Me.mnuXulyluoi1.Name = "mnuXulyluoi1"
        Me.mnuXulyluoi1.Size = New System.Drawing.Size(277, 6)
        '
        'mnuFFFL
        '
        Me.mnuFFFL.Name = "mnuFFFL"
        Me.mnuFFFL.Size = New System.Drawing.Size(280, 22)
        Me.mnuFFFL.Text = "Floor Flatness and Floor Levelness"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(277, 6)
        '
        'mnuUtmbpt
        '
        Me.mnuUtmbpt.Name = "mnuUtmbpt"
        Me.mnuUtmbpt.Size = New System.Drawing.Size(280, 22)
        Me.mnuUtmbpt.Text = "Ước tính lưới mặt bằng phụ thuộc"
        '
        'mnuBsmbpt
        '
        Me.mnuBsmbpt.Name = "mnuBsmbpt"
        Me.mnuBsmbpt.Size = New System.Drawing.Size(280, 22)
        Me.mnuBsmbpt.Text = "Bình sai lưới mặt bằng phụ thuộc"
        '
        'mnuXulyluoi2
        '
        Me.mnuXulyluoi2.Name = "mnuXulyluoi2"
        Me.mnuXulyluoi2.Size = New System.Drawing.Size(277, 6)
        '
        'mnuUtmbtd
        '
        Me.mnuUtmbtd.Name = "mnuUtmbtd"
        Me.mnuUtmbtd.Size = New System.Drawing.Size(280, 22)
        Me.mnuUtmbtd.Text = "Ước tính lưới mặt bằng tự do"
        '
        'mnuBsmbtd
        '
        Me.mnuBsmbtd.Name = "mnuBsmbtd"
        Me.mnuBsmbtd.Size = New System.Drawing.Size(280, 22)
        Me.mnuBsmbtd.Text = "Bình sai lưới mặt bằng tự do"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(277, 6)
        '
        'mnuBientapGPS
        '
        Me.mnuBientapGPS.Name = "mnuBientapGPS"
        Me.mnuBientapGPS.Size = New System.Drawing.Size(280, 22)
        Me.mnuBientapGPS.Text = "Biên tập kết quả bình sai GPS"
        '
        'mnuMakeGPS
        '
        Me.mnuMakeGPS.Name = "mnuMakeGPS"
        Me.mnuMakeGPS.Size = New System.Drawing.Size(280, 22)
        Me.mnuMakeGPS.Text = "Biên tập 7 bảng GPS từ tọa độ"
        '
        'mnuSodoTC
        '
        Me.mnuSodoTC.Name = "mnuSodoTC"
        Me.mnuSodoTC.Size = New System.Drawing.Size(280, 22)
        Me.mnuSodoTC.Text = "Tạo sổ đo thủy chuẩn"
        '
        'mnuSodoMB
        '
        Me.mnuSodoMB.Name = "mnuSodoMB"
        Me.mnuSodoMB.Size = New System.Drawing.Size(280, 22)
        Me.mnuSodoMB.Text = "Tạo sổ đo mặt bằng"
        '
        'mnuMakeKQBSMB
        '
        Me.mnuMakeKQBSMB.Name = "mnuMakeKQBSMB"
        Me.mnuMakeKQBSMB.Size = New System.Drawing.Size(280, 22)
        Me.mnuMakeKQBSMB.Text = "Biên tập KQBS mặt bằng từ tọa độ"
        Me.mnuMakeKQBSMB.Visible = False
        '
        'mnuQuantrac
        '
        Me.mnuQuantrac.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDanhgia_doondinh_moclun, Me.mnuBSLun, Me.mnuVematcatLun, Me.mnuVeBieudolun, Me.mnuTinhcacthamsochuyendichlun, Me.mnuDubaolun, Me.mnuTinhtoanbiendang1, Me.mnuDanhgia_doondinh_mocCDngang, Me.mnuBSQTCDN, Me.ToolStripSeparator14, Me.mnuTinhcacthongso_chuyendichngan})
        Me.mnuQuantrac.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuQuantrac.Name = "mnuQuantrac"
        Me.mnuQuantrac.Size = New System.Drawing.Size(77, 20)
        Me.mnuQuantrac.Text = "&Quan trắc"
        '
        'mnuDanhgia_doondinh_moclun
        '
        Me.mnuDanhgia_doondinh_moclun.Name = "mnuDanhgia_doondinh_moclun"
        Me.mnuDanhgia_doondinh_moclun.Size = New System.Drawing.Size(325, 22)
        Me.mnuDanhgia_doondinh_moclun.Text = "Đánh giá độ ổn định mốc lún"
        '
        'mnuBSLun
        '
        Me.mnuBSLun.Name = "mnuBSLun"
        Me.mnuBSLun.Size = New System.Drawing.Size(325, 22)
        Me.mnuBSLun.Text = "Bình sai lưới quan trắc lún"
        '
        'mnuVematcatLun
        '
        Me.mnuVematcatLun.Name = "mnuVematcatLun"
        Me.mnuVematcatLun.Size = New System.Drawing.Size(325, 22)
        Me.mnuVematcatLun.Text = "Vẽ mặt cắt lún theo trục"
        Me.mnuVematcatLun.Visible = False
        '
        'mnuVeBieudolun
        '
        Me.mnuVeBieudolun.Name = "mnuVeBieudolun"
        Me.mnuVeBieudolun.Size = New System.Drawing.Size(325, 22)
        Me.mnuVeBieudolun.Text = "Vẽ biểu đồ lún theo thời gian"
        '
        'mnuTinhcacthamsochuyendichlun
        '
        Me.mnuTinhcacthamsochuyendichlun.Enabled = False
        Me.mnuTinhcacthamsochuyendichlun.Name = "mnuTinhcacthamsochuyendichlun"
        Me.mnuTinhcacthamsochuyendichlun.Size = New System.Drawing.Size(325, 22)
        Me.mnuTinhcacthamsochuyendichlun.Text = "Tính các thông số chuyển dịch lún"
        Me.mnuTinhcacthamsochuyendichlun.Visible = False
        '
        'mnuDubaolun
        '
        Me.mnuDubaolun.Enabled = False
        Me.mnuDubaolun.Name = "mnuDubaolun"
        Me.mnuDubaolun.Size = New System.Drawing.Size(325, 22)
        Me.mnuDubaolun.Text = "Dự báo độ lún công trình"
        Me.mnuDubaolun.Visible = False
        '
        'mnuTinhtoanbiendang1
        '
        Me.mnuTinhtoanbiendang1.Name = "mnuTinhtoanbiendang1"
        Me.mnuTinhtoanbiendang1.Size = New System.Drawing.Size(322, 6)
        '
        'mnuDanhgia_doondinh_mocCDngang
        '
        Me.mnuDanhgia_doondinh_mocCDngang.Name = "mnuDanhgia_doondinh_mocCDngang"
        Me.mnuDanhgia_doondinh_mocCDngang.Size = New System.Drawing.Size(325, 22)
        Me.mnuDanhgia_doondinh_mocCDngang.Text = "Đánh giá ổn định mốc chuyển dịch ngang"
        '
        'mnuBSQTCDN
        '
        Me.mnuBSQTCDN.Name = "mnuBSQTCDN"
        Me.mnuBSQTCDN.Size = New System.Drawing.Size(325, 22)
        Me.mnuBSQTCDN.Text = "Bình sai lưới quan trắc chuyển dịch ngang"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(322, 6)
        '
        'mnuTinhcacthongso_chuyendichngan
        '
        Me.mnuTinhcacthongso_chuyendichngan.Name = "mnuTinhcacthongso_chuyendichngan"
        Me.mnuTinhcacthongso_chuyendichngan.Size = New System.Drawing.Size(325, 22)
        Me.mnuTinhcacthongso_chuyendichngan.Text = "Tính các thông số chuyển dịch theo hướng"
        '
        'mnuChuyendoi
        '
        Me.mnuChuyendoi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChuyendoiXY, Me.mnuChuyendoiXYZ, Me.mnuChuyendoi0, Me.mnuChuyendoiBLXY, Me.mnuChuyendoiBLHXYZ, Me.mnuCDWGS84VN2000, Me.mnuChuyendoi1, Me.mnuChuyenXYgiuacacmuichieu, Me.mnuViewGoogleMaps})
        Me.mnuChuyendoi.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuChuyendoi.Name = "mnuChuyendoi"
        Me.mnuChuyendoi.Size = New System.Drawing.Size(85, 20)
        Me.mnuChuyendoi.Text = "&Chuyển đổi"
        '
        'mnuChuyendoiXY
        '
        Me.mnuChuyendoiXY.Name = "mnuChuyendoiXY"
        Me.mnuChuyendoiXY.Size = New System.Drawing.Size(280, 22)
        Me.mnuChuyendoiXY.Text = "Toạ độ vuông góc phẳng XY"
        '
        'mnuChuyendoiXYZ
        '
        Me.mnuChuyendoiXYZ.Name = "mnuChuyendoiXYZ"
        Me.mnuChuyendoiXYZ.Size = New System.Drawing.Size(280, 22)
        Me.mnuChuyendoiXYZ.Text = "Toạ độ vuông góc không gian XYZ"
        '
        'mnuChuyendoi0
        '
        Me.mnuChuyendoi0.Name = "mnuChuyendoi0"
        Me.mnuChuyendoi0.Size = New System.Drawing.Size(277, 6)
        '
        'mnuChuyendoiBLXY
        '
        Me.mnuChuyendoiBLXY.Name = "mnuChuyendoiBLXY"
        Me.mnuChuyendoiBLXY.Size = New System.Drawing.Size(280, 22)
        Me.mnuChuyendoiBLXY.Text = "BL sang XY và ngược lại"
        '
        'mnuChuyendoiBLHXYZ
        '
        Me.mnuChuyendoiBLHXYZ.Name = "mnuChuyendoiBLHXYZ"
        Me.mnuChuyendoiBLHXYZ.Size = New System.Drawing.Size(280, 22)
        Me.mnuChuyendoiBLHXYZ.Text = "BLH sang XYZ và ngược lại"
        '
        'mnuCDWGS84VN2000
        '
        Me.mnuCDWGS84VN2000.Name = "mnuCDWGS84VN2000"
        Me.mnuCDWGS84VN2000.Size = New System.Drawing.Size(280, 22)
        Me.mnuCDWGS84VN2000.Text = "WGS84 sang VN2000 và ngược lại"
        '
        'mnuChuyendoi1
        '
        Me.mnuChuyendoi1.Name = "mnuChuyendoi1"
        Me.mnuChuyendoi1.Size = New System.Drawing.Size(277, 6)
        '
        'mnuChuyenXYgiuacacmuichieu
        '
        Me.mnuChuyenXYgiuacacmuichieu.Name = "mnuChuyenXYgiuacacmuichieu"
        Me.mnuChuyenXYgiuacacmuichieu.Size = New System.Drawing.Size(280, 22)
        Me.mnuChuyenXYgiuacacmuichieu.Text = "Chuyển XY giữa các múi chiếu"
        '
        'mnuViewGoogleMaps
        '
        Me.mnuViewGoogleMaps.Image = CType(resources.GetObject("mnuViewGoogleMaps.Image"), System.Drawing.Image)
        Me.mnuViewGoogleMaps.Name = "mnuViewGoogleMaps"
        Me.mnuViewGoogleMaps.Size = New System.Drawing.Size(280, 22)
        Me.mnuViewGoogleMaps.Text = "Xem điểm trên Google Maps+Earth"
        '
        'mnuDochitiet
        '
        Me.mnuDochitiet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChuyendoiCot, Me.ToolStripSeparator10, Me.mnuTrutsolieu, Me.mnuChitiet, Me.mnuDosau, Me.ToolStripSeparator12, Me.mnuPhundiem, Me.ToolStripSeparator11, Me.mnuDraw, Me.mnuCalviMexforCAD, Me.mnSannen})
        Me.mnuDochitiet.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuDochitiet.Name = "mnuDochitiet"
        Me.mnuDochitiet.Size = New System.Drawing.Size(65, 20)
        Me.mnuDochitiet.Text = "Tiện ích"
        '
        'mnuChuyendoiCot
        '
        Me.mnuChuyendoiCot.Image = CType(resources.GetObject("mnuChuyendoiCot.Image"), System.Drawing.Image)
        Me.mnuChuyendoiCot.Name = "mnuChuyendoiCot"
        Me.mnuChuyendoiCot.Size = New System.Drawing.Size(297, 22)
        Me.mnuChuyendoiCot.Text = "Chuyển đổi định dạng file"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(294, 6)
        '
        'mnuTrutsolieu
        '
        Me.mnuTrutsolieu.Image = CType(resources.GetObject("mnuTrutsolieu.Image"), System.Drawing.Image)
        Me.mnuTrutsolieu.Name = "mnuTrutsolieu"
        Me.mnuTrutsolieu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuTrutsolieu.Size = New System.Drawing.Size(297, 22)
        Me.mnuTrutsolieu.Text = "Trút số liệu đo từ máy toàn đạc"
        '
        'mnuChitiet
        '
        Me.mnuChitiet.Image = CType(resources.GetObject("mnuChitiet.Image"), System.Drawing.Image)
        Me.mnuChitiet.Name = "mnuChitiet"
        Me.mnuChitiet.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuChitiet.Size = New System.Drawing.Size(297, 22)
        Me.mnuChitiet.Text = "Xử lý số liệu đo vẽ chi tiết"
        '
        'mnuDosau
        '
        Me.mnuDosau.Name = "mnuDosau"
        Me.mnuDosau.Size = New System.Drawing.Size(297, 22)
        Me.mnuDosau.Text = "Xử lý số liệu đo sâu"
        Me.mnuDosau.Visible = False
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(294, 6)
        '
        'mnuPhundiem
        '
        Me.mnuPhundiem.Image = CType(resources.GetObject("mnuPhundiem.Image"), System.Drawing.Image)
        Me.mnuPhundiem.Name = "mnuPhundiem"
        Me.mnuPhundiem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuPhundiem.Size = New System.Drawing.Size(297, 22)
        Me.mnuPhundiem.Text = "Rải điểm đo lên bản vẽ"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(294, 6)
        '
        'mnuDraw
        '
        Me.mnuDraw.Image = CType(resources.GetObject("mnuDraw.Image"), System.Drawing.Image)
        Me.mnuDraw.Name = "mnuDraw"
        Me.mnuDraw.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDraw.Size = New System.Drawing.Size(297, 22)
        Me.mnuDraw.Text = "Tiện ích địa hình trên bản vẽ"
        '
        'mnuCalviMexforCAD
        '
        Me.mnuCalviMexforCAD.Image = CType(resources.GetObject("mnuCalviMexforCAD.Image"), System.Drawing.Image)
        Me.mnuCalviMexforCAD.Name = "mnuCalviMexforCAD"
        Me.mnuCalviMexforCAD.Size = New System.Drawing.Size(297, 22)
        Me.mnuCalviMexforCAD.Text = "Khởi tạo CalviMex trên AutoCAD"
        '
        'mnSannen
        '
        Me.mnSannen.Name = "mnSannen"
        Me.mnSannen.Size = New System.Drawing.Size(297, 22)
        Me.mnSannen.Text = "Khởi tạo tính khối lượng demo"
        '
        'mnuTrogiup
        '
        Me.mnuTrogiup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHuongdansudung, Me.mnuHelpOnline, Me.mnuVeBanquyen, Me.mnuTrogiup0, Me.mnuThongtintacgia})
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
        'mnuHelpOnline
        '
        Me.mnuHelpOnline.Name = "mnuHelpOnline"
        Me.mnuHelpOnline.Size = New System.Drawing.Size(217, 22)
        Me.mnuHelpOnline.Text = "Hỗ trợ trực tuyến"
        '
        'mnuVeBanquyen
        '
        Me.mnuVeBanquyen.Name = "mnuVeBanquyen"
        Me.mnuVeBanquyen.Size = New System.Drawing.Size(217, 22)
        Me.mnuVeBanquyen.Text = "Về bản quyền"
        '
        'mnuTrogiup0
        '
        Me.mnuTrogiup0.Name = "mnuTrogiup0"
        Me.mnuTrogiup0.Size = New System.Drawing.Size(214, 6)
        '
        'mnuThongtintacgia
        '
        Me.mnuThongtintacgia.Enabled = False
        Me.mnuThongtintacgia.Name = "mnuThongtintacgia"
        Me.mnuThongtintacgia.Size = New System.Drawing.Size(217, 22)
        Me.mnuThongtintacgia.Text = "Thông tin tác giả"
        '
        'MainMenu1
        '
        Me.MainMenu1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTeptin, Me.mnuSoanthao, Me.mnuHienthi, Me.mnuXulyluoi, Me.mnuQuantrac, Me.mnuChuyendoi, Me.mnuDochitiet, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(784, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'rtfText
        '
        Me.rtfText.ContextMenuStrip = Me.ContextMenuStrip1
        Me.rtfText.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfText.Location = New System.Drawing.Point(7, 49)
        Me.rtfText.Name = "rtfText"
        Me.rtfText.Size = New System.Drawing.Size(573, 404)
        Me.rtfText.TabIndex = 0
        Me.rtfText.TabStop = False
        Me.rtfText.Text = ""
        Me.rtfText.WordWrap = False
        '
        'Split
        '
        Me.Split.BackColor = System.Drawing.SystemColors.Control
        Me.Split.Dock = System.Windows.Forms.DockStyle.Right
        Me.Split.Location = New System.Drawing.Point(266, 49)
        Me.Split.Name = "Split"
        Me.Split.Panel1.BackColor = System.Drawing.SystemColors.Control
        '
        'Split.Panel2
        '
        Me.Split.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Split.Panel2.Controls.Add(Me.CboUser)
        Me.Split.Panel2.Controls.Add(Me.cboPattern)
        Me.Split.Panel2.Controls.Add(Me.File1)
        Me.Split.Panel2.Controls.Add(Me.Dir1)
        Me.Split.Panel2.Controls.Add(Me.Drive1)
        Me.Split.Size = New System.Drawing.Size(518, 493)
        Me.Split.SplitterDistance = 328
        Me.Split.TabIndex = 5
        '
        'CboUser
        '
        Me.CboUser.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboUser.FormattingEnabled = True
        Me.CboUser.Items.AddRange(New Object() {"517111210", "67305985", "2676597064", "3272027672", "517111213", "1096477880", "3812550127", "81614625", "1661710337", "297799544", "81614625", "3853575600", "1035406541", "7281875", "99999999", "4074336", "4145152", "3997256", "4034720", "7784385", "4132864", "4099904", "4123936", "3932097", "4145120", "4126976", "4120576", "15130017", "4098400", "7766016", "2002910", "7864264", "3917320", "15581128", "3917824", "15669248", "15669216", "3932097", "1007584", "15108672", "3936256", "15669248", "7864264", "4117952", "7831552", "7831504", "3917792", "7892929", "15148161", "3935862", "15667200", "15356352", "7866304", "15240768", "3932640", "15240768", "15327360", "15133167", "15241344", "15361920", "30489600", "7831489"})
        Me.CboUser.Location = New System.Drawing.Point(1, 464)
        Me.CboUser.Name = "CboUser"
        Me.CboUser.Size = New System.Drawing.Size(180, 24)
        Me.CboUser.TabIndex = 6
        Me.CboUser.Visible = False
        '
        'cboPattern
        '
        Me.cboPattern.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPattern.FormattingEnabled = True
        Me.cboPattern.Items.AddRange(New Object() {"*.kq;*.rtf", "*.sl;*.sld;*.slg", "*.txt", "*.dat", "*.*"})
        Me.cboPattern.Location = New System.Drawing.Point(1, 434)
        Me.cboPattern.Name = "cboPattern"
        Me.cboPattern.Size = New System.Drawing.Size(180, 24)
        Me.cboPattern.TabIndex = 5
        Me.cboPattern.TabStop = False
        Me.cboPattern.Text = "*.*"
        '
        'File1
        '
        Me.File1.BackColor = System.Drawing.SystemColors.Window
        Me.File1.Cursor = System.Windows.Forms.Cursors.Default
        Me.File1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.File1.FormattingEnabled = True
        Me.File1.Location = New System.Drawing.Point(1, 242)
        Me.File1.Name = "File1"
        Me.File1.Pattern = "*.*"
        Me.File1.Size = New System.Drawing.Size(180, 184)
        Me.File1.TabIndex = 4
        '
        'Dir1
        '
        Me.Dir1.BackColor = System.Drawing.SystemColors.Window
        Me.Dir1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Dir1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dir1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Dir1.FormattingEnabled = True
        Me.Dir1.IntegralHeight = False
        Me.Dir1.Location = New System.Drawing.Point(1, 38)
        Me.Dir1.Name = "Dir1"
        Me.Dir1.Size = New System.Drawing.Size(180, 198)
        Me.Dir1.TabIndex = 3
        '
        'Drive1
        '
        Me.Drive1.BackColor = System.Drawing.SystemColors.Window
        Me.Drive1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Drive1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Drive1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Drive1.FormattingEnabled = True
        Me.Drive1.Location = New System.Drawing.Point(1, 11)
        Me.Drive1.Name = "Drive1"
        Me.Drive1.Size = New System.Drawing.Size(180, 22)
        Me.Drive1.TabIndex = 2
        '
        'frmDocument
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 564)
        Me.Controls.Add(Me.rtfText)
        Me.Controls.Add(Me.Split)
        Me.Controls.Add(Me.tbToolBar)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmDocument"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CalviMex"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Split.Panel2.ResumeLayout(False)
        CType(Me.Split, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Split.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
