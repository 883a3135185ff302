Partial Class frmMatcat
    Inherits System.Windows.Forms.Form

    Public WithEvents fraDauTD As System.Windows.Forms.GroupBox
    Public WithEvents fraDauTN As System.Windows.Forms.GroupBox
    Public WithEvents txtDCX_TD As TextBox
    Public WithEvents Label6 As Label
    Public WithEvents txtHTextTD As TextBox
    Public WithEvents Label5 As Label
    Public WithEvents chkCaodoTK As CheckBox
    Public WithEvents txtTD_tlngang As TextBox
    Public WithEvents txtTD_tldung As TextBox
    Public WithEvents OptTD_KCdon As RadioButton
    Public WithEvents OptTD_KCle As RadioButton
    Public WithEvents Label2 As Label
    Public WithEvents Label1 As Label
    Public WithEvents txtDauco As TextBox
    Public WithEvents Label11 As Label
    Public WithEvents txtnCol As TextBox
    Public WithEvents Label12 As Label
    Public WithEvents txtDCX_TN As TextBox
    Public WithEvents txtHTextTN As TextBox
    Public WithEvents txtTN_tldung As TextBox
    Public WithEvents txtTN_tlngang As TextBox
    Public WithEvents OptTN_KCdon As RadioButton
    Public WithEvents OptTN_KCle As RadioButton
    Public WithEvents Label4 As Label
    Public WithEvents Label3 As Label
    Public WithEvents Label7 As Label
    Public WithEvents Label8 As Label
    Public WithEvents txtMucSS As TextBox
    Public WithEvents Label13 As Label
    Public WithEvents _SSTab1_TabPage2 As TabPage
    Friend WithEvents ListBoxTD As ListBox
    Public WithEvents _SSTab1_TabPage1 As TabPage
    Public WithEvents _SSTab1_TabPage0 As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Public WithEvents Label14 As Label
    Friend WithEvents CmdCapnhat As Button
    Friend WithEvents Label10 As Label
    Public WithEvents CmdGoctuyen As Button
    Friend WithEvents chkChenCoctaidinh As CheckBox
    Public WithEvents CmdChonPolyline As Button
    Friend WithEvents Label9 As Label
    Public WithEvents SSTab1 As TabControl
    Friend WithEvents GrpCocDB As GroupBox
    Public WithEvents GrpCocKC As GroupBox
    Public WithEvents txtSmax As TextBox
    Public WithEvents Label17 As Label
    Public WithEvents txtSmin As TextBox
    Public WithEvents txtds As TextBox
    Public WithEvents Label18 As Label
    Public WithEvents Label19 As Label
    Friend WithEvents Label15 As Label
    Public WithEvents cmdChenCoctrentuyen As Button
    Friend WithEvents cmdPSCoctheoKC As Button
    Friend WithEvents GroupBox4 As GroupBox
    Public WithEvents optTDtoPline3D As RadioButton
    Public WithEvents optTDtoNearest As RadioButton
    Public WithEvents optTDtoTIN As RadioButton
    Friend WithEvents cboLayerBlockTD As ComboBox
    Friend WithEvents cboEntTD As ComboBox
    Friend WithEvents GroupBox5 As GroupBox
    Public WithEvents lbLechMCN As Label
    Public WithEvents txtHmax As TextBox
    Friend WithEvents cboEntTN As ComboBox
    Friend WithEvents cboLayerBlockTN As ComboBox
    Public WithEvents optTNtoEnt3D As RadioButton
    Public WithEvents optTNtoNearest As RadioButton
    Public WithEvents optTNtoTIN As RadioButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.DlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.imlToolbarIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.tbToolBar = New System.Windows.Forms.ToolStrip()
        Me.tbNewFile = New System.Windows.Forms.ToolStripButton()
        Me.tbOpenFile = New System.Windows.Forms.ToolStripSplitButton()
        Me.RecentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbSaveFile = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbSaveAsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.tbHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cboPlineName = New System.Windows.Forms.ComboBox()
        Me.chkCaodoTD = New System.Windows.Forms.CheckBox()
        Me.chkCaodoTDvoiCoc = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.radLytrinh = New System.Windows.Forms.RadioButton()
        Me.radBanve = New System.Windows.Forms.RadioButton()
        Me.cboLayerEnt = New System.Windows.Forms.ComboBox()
        Me.chkXemcoc = New System.Windows.Forms.CheckBox()
        Me.TrkZoom = New System.Windows.Forms.TrackBar()
        Me.lbTiendo = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataSTrai = New CalviMex.Grid()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataHTrai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataMaTrai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataMTTrai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataSPhai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataHPhai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataMaPhai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataMTPhai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CmdChonPolyline = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmdGoctuyen = New System.Windows.Forms.Button()
        Me.chkChenCoctaidinh = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CmdCapnhat = New System.Windows.Forms.Button()
        Me.GrpCocKC = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtSmin = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtSmax = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtds = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmdPSCoctheoKC = New System.Windows.Forms.Button()
        Me.cmdChenCoctrentuyen = New System.Windows.Forms.Button()
        Me.GrpCocDB = New System.Windows.Forms.GroupBox()
        Me.chkGiaoDuong = New System.Windows.Forms.CheckBox()
        Me.cboLopDuong = New System.Windows.Forms.ComboBox()
        Me.btChonLopDuong = New System.Windows.Forms.Button()
        Me.chkGiaoNha = New System.Windows.Forms.CheckBox()
        Me.cboLopNha = New System.Windows.Forms.ComboBox()
        Me.btChonLopNha = New System.Windows.Forms.Button()
        Me.chkGiaoTuong = New System.Windows.Forms.CheckBox()
        Me.cboLopTuong = New System.Windows.Forms.ComboBox()
        Me.btChonLopTuong = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optTDtoTIN = New System.Windows.Forms.RadioButton()
        Me.optTDtoNearest = New System.Windows.Forms.RadioButton()
        Me.optTDtoPline3D = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cboLayerBlockTD = New System.Windows.Forms.ComboBox()
        Me.btSelLayerTD = New System.Windows.Forms.Button()
        Me.cboEntTD = New System.Windows.Forms.ComboBox()
        Me.lbRmax = New System.Windows.Forms.Label()
        Me.txtRmax = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.optTNtoTIN = New System.Windows.Forms.RadioButton()
        Me.optTNtoNearest = New System.Windows.Forms.RadioButton()
        Me.optTNtoEnt3D = New System.Windows.Forms.RadioButton()
        Me.cboLayerBlockTN = New System.Windows.Forms.ComboBox()
        Me.btSelLayerTN = New System.Windows.Forms.Button()
        Me.cboEntTN = New System.Windows.Forms.ComboBox()
        Me.lbLechMCN = New System.Windows.Forms.Label()
        Me.txtHmax = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDmax = New System.Windows.Forms.TextBox()
        Me.BangTD = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ListBoxTD = New System.Windows.Forms.ListBox()
        Me.lbTrai = New System.Windows.Forms.Label()
        Me.BangTNTrai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbPhai = New System.Windows.Forms.Label()
        Me.BangTNPhai = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboTuyen = New System.Windows.Forms.ComboBox()
        Me.fraDauTD = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTD_tlngang = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTD_tldung = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtHTextTD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDCX_TD = New System.Windows.Forms.TextBox()
        Me.OptTD_KCle = New System.Windows.Forms.RadioButton()
        Me.OptTD_KCdon = New System.Windows.Forms.RadioButton()
        Me.chkCaodoTK = New System.Windows.Forms.CheckBox()
        Me.fraDauTN = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTN_tlngang = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTN_tldung = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHTextTN = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDCX_TN = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDauco = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtnCol = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDistCol = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtDistRow = New System.Windows.Forms.TextBox()
        Me.OptTN_KCle = New System.Windows.Forms.RadioButton()
        Me.OptTN_KCdon = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtMucSS = New System.Windows.Forms.TextBox()
        Me.chkMSS = New System.Windows.Forms.CheckBox()
        Me.ChkInsertPaper = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboPaperSize = New System.Windows.Forms.ComboBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtHText = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtOffset = New System.Windows.Forms.TextBox()
        Me.OptSole = New System.Windows.Forms.RadioButton()
        Me.OptMotben = New System.Windows.Forms.RadioButton()
        Me.GrpChonben = New System.Windows.Forms.GroupBox()
        Me.OptBentrai = New System.Windows.Forms.RadioButton()
        Me.OptBenphai = New System.Windows.Forms.RadioButton()
        Me.cmdThongsoCoc = New System.Windows.Forms.Button()
        Me.CmdVeTuyen = New System.Windows.Forms.Button()
        Me.CmdVeTD = New System.Windows.Forms.Button()
        Me.CmdVeTN = New System.Windows.Forms.Button()
        Me.tbToolBar.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TrkZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me._SSTab1_TabPage3.SuspendLayout()
        CType(Me.DataSTrai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataHTrai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataMaTrai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataMTTrai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSPhai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataHPhai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataMaPhai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataMTPhai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GrpCocKC.SuspendLayout()
        Me.GrpCocDB.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.BangTD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BangTNTrai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BangTNPhai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.fraDauTD.SuspendLayout()
        Me.fraDauTN.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GrpChonben.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbToolBar
        '
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbNewFile, Me.tbOpenFile, Me.tbSaveFile, Me.ToolStripSeparator3, Me.ToolStripButton1, Me.tbHelp, Me.ToolStripSeparator4})
        Me.tbToolBar.Location = New System.Drawing.Point(0, 0)
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.ImageList = Me.imlToolbarIcons
        Me.tbToolBar.Size = New System.Drawing.Size(870, 25)
        '
        'tbNewFile
        '
        Me.tbNewFile.Name = "tbNewFile"
        Me.tbNewFile.Text = "Tạo mới"
        Me.tbNewFile.ToolTipText = "Tạo bảng số liệu mới"
        '
        'tbOpenFile
        '
        Me.tbOpenFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecentToolStripMenuItem})
        Me.tbOpenFile.Name = "tbOpenFile"
        Me.tbOpenFile.Text = "Mở tệp"
        Me.tbOpenFile.ToolTipText = "Mở tệp số liệu"
        '
        'RecentToolStripMenuItem
        '
        Me.RecentToolStripMenuItem.Name = "RecentToolStripMenuItem"
        Me.RecentToolStripMenuItem.Text = "Tệp đã mở"
        '
        'tbSaveFile
        '
        Me.tbSaveFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbSaveAsFile})
        Me.tbSaveFile.Name = "tbSaveFile"
        Me.tbSaveFile.Text = "Lưu tệp"
        Me.tbSaveFile.ToolTipText = "Lưu tệp số liệu"
        '
        'tbSaveAsFile
        '
        Me.tbSaveAsFile.Name = "tbSaveAsFile"
        Me.tbSaveAsFile.Text = "Lưu thành..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Text = "Lấy mặt cắt"
        Me.ToolStripButton1.ToolTipText = "Lấy mặt cắt ngang từ bản vẽ"
        '
        'tbHelp
        '
        Me.tbHelp.Name = "tbHelp"
        Me.tbHelp.Text = "Trợ giúp"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cboPlineName)
        Me.GroupBox6.Controls.Add(Me.chkCaodoTD)
        Me.GroupBox6.Controls.Add(Me.chkCaodoTDvoiCoc)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 53)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(116, 96)
        Me.GroupBox6.Text = "Tuyến"
        Me.GroupBox6.TabStop = False
        '
        'cboPlineName
        '
        Me.cboPlineName.Location = New System.Drawing.Point(6, 18)
        Me.cboPlineName.Name = "cboPlineName"
        Me.cboPlineName.Size = New System.Drawing.Size(104, 22)
        '
        'chkCaodoTD
        '
        Me.chkCaodoTD.Location = New System.Drawing.Point(6, 46)
        Me.chkCaodoTD.Name = "chkCaodoTD"
        Me.chkCaodoTD.Size = New System.Drawing.Size(104, 18)
        Me.chkCaodoTD.Text = "Cao độ tim"
        Me.chkCaodoTD.UseVisualStyleBackColor = True
        '
        'chkCaodoTDvoiCoc
        '
        Me.chkCaodoTDvoiCoc.Location = New System.Drawing.Point(6, 70)
        Me.chkCaodoTDvoiCoc.Name = "chkCaodoTDvoiCoc"
        Me.chkCaodoTDvoiCoc.Size = New System.Drawing.Size(104, 18)
        Me.chkCaodoTDvoiCoc.Text = "H so với cọc"
        Me.chkCaodoTDvoiCoc.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.radLytrinh)
        Me.GroupBox2.Controls.Add(Me.radBanve)
        Me.GroupBox2.Controls.Add(Me.cboLayerEnt)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 153)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(116, 96)
        Me.GroupBox2.Text = "Tên cọc"
        Me.GroupBox2.TabStop = False
        '
        'radLytrinh
        '
        Me.radLytrinh.Location = New System.Drawing.Point(6, 18)
        Me.radLytrinh.Name = "radLytrinh"
        Me.radLytrinh.Size = New System.Drawing.Size(104, 18)
        Me.radLytrinh.Text = "Theo lý trình"
        Me.radLytrinh.Checked = True
        Me.radLytrinh.TabStop = True
        Me.radLytrinh.UseVisualStyleBackColor = True
        '
        'radBanve
        '
        Me.radBanve.Location = New System.Drawing.Point(6, 40)
        Me.radBanve.Name = "radBanve"
        Me.radBanve.Size = New System.Drawing.Size(104, 18)
        Me.radBanve.Text = "Theo bản vẽ"
        Me.radBanve.UseVisualStyleBackColor = True
        '
        'cboLayerEnt
        '
        Me.cboLayerEnt.Items.AddRange(New Object() {"Km", "LT"})
        Me.cboLayerEnt.Location = New System.Drawing.Point(6, 64)
        Me.cboLayerEnt.Name = "cboLayerEnt"
        Me.cboLayerEnt.Size = New System.Drawing.Size(104, 22)
        Me.cboLayerEnt.Text = "Km"
        '
        'chkXemcoc
        '
        Me.chkXemcoc.Location = New System.Drawing.Point(6, 256)
        Me.chkXemcoc.Name = "chkXemcoc"
        Me.chkXemcoc.Size = New System.Drawing.Size(114, 18)
        Me.chkXemcoc.Text = "Xem cọc"
        Me.chkXemcoc.UseVisualStyleBackColor = True
        '
        'TrkZoom
        '
        Me.TrkZoom.Location = New System.Drawing.Point(4, 278)
        Me.TrkZoom.Name = "TrkZoom"
        Me.TrkZoom.Size = New System.Drawing.Size(116, 45)
        Me.TrkZoom.Maximum = 500
        Me.TrkZoom.Minimum = 10
        Me.TrkZoom.TickFrequency = 50
        Me.TrkZoom.Value = 50
        '
        'lbTiendo
        '
        Me.lbTiendo.AutoSize = True
        Me.lbTiendo.Location = New System.Drawing.Point(6, 330)
        Me.lbTiendo.Name = "lbTiendo"
        Me.lbTiendo.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(4, 348)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(116, 16)
        Me.ProgressBar1.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 372)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = ""
        Me.Label16.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(4, 390)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(116, 20)
        Me.TextBox1.Text = ""
        Me.TextBox1.Visible = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Location = New System.Drawing.Point(141, 53)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.Size = New System.Drawing.Size(720, 488)
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox1)
        Me._SSTab1_TabPage0.Controls.Add(Me.GrpCocKC)
        Me._SSTab1_TabPage0.Controls.Add(Me.GrpCocDB)
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox4)
        Me._SSTab1_TabPage0.Controls.Add(Me.GroupBox5)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Text = "Tuyến và cọc"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.BangTD)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Text = "Trắc dọc"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.DataSTrai)
        Me._SSTab1_TabPage2.Controls.Add(Me.DataHTrai)
        Me._SSTab1_TabPage2.Controls.Add(Me.DataMaTrai)
        Me._SSTab1_TabPage2.Controls.Add(Me.DataMTTrai)
        Me._SSTab1_TabPage2.Controls.Add(Me.DataSPhai)
        Me._SSTab1_TabPage2.Controls.Add(Me.DataHPhai)
        Me._SSTab1_TabPage2.Controls.Add(Me.DataMaPhai)
        Me._SSTab1_TabPage2.Controls.Add(Me.DataMTPhai)
        Me._SSTab1_TabPage2.Controls.Add(Me.ListBoxTD)
        Me._SSTab1_TabPage2.Controls.Add(Me.lbTrai)
        Me._SSTab1_TabPage2.Controls.Add(Me.BangTNTrai)
        Me._SSTab1_TabPage2.Controls.Add(Me.lbPhai)
        Me._SSTab1_TabPage2.Controls.Add(Me.BangTNPhai)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Text = "Trắc ngang"
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.Controls.Add(Me.GroupBox10)
        Me._SSTab1_TabPage3.Controls.Add(Me.fraDauTD)
        Me._SSTab1_TabPage3.Controls.Add(Me.fraDauTN)
        Me._SSTab1_TabPage3.Controls.Add(Me.GroupBox8)
        Me._SSTab1_TabPage3.Controls.Add(Me.GroupBox13)
        Me._SSTab1_TabPage3.Controls.Add(Me.CmdVeTuyen)
        Me._SSTab1_TabPage3.Controls.Add(Me.CmdVeTD)
        Me._SSTab1_TabPage3.Controls.Add(Me.CmdVeTN)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Text = "Vẽ"
        Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
        '
        'DataSTrai
        '
        Me.DataSTrai.AllowUserToAddRows = False
        Me.DataSTrai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.DataSTrai.Location = New System.Drawing.Point(600, 300)
        Me.DataSTrai.Name = "DataSTrai"
        Me.DataSTrai.Size = New System.Drawing.Size(60, 40)
        Me.DataSTrai.Visible = False
        Me.DataSTrai.RowHeadersWidth = 60
        Me.DataSTrai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.Name = "Column1"
        Me.Column1.HeaderText = "S"
        Me.Column1.Width = 60
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataHTrai
        '
        Me.DataHTrai.AllowUserToAddRows = False
        Me.DataHTrai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6})
        Me.DataHTrai.Location = New System.Drawing.Point(600, 300)
        Me.DataHTrai.Name = "DataHTrai"
        Me.DataHTrai.Size = New System.Drawing.Size(60, 40)
        Me.DataHTrai.Visible = False
        Me.DataHTrai.RowHeadersWidth = 60
        Me.DataHTrai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.HeaderText = "H"
        Me.DataGridViewTextBoxColumn6.Width = 60
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataMaTrai
        '
        Me.DataMaTrai.AllowUserToAddRows = False
        Me.DataMaTrai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn17})
        Me.DataMaTrai.Location = New System.Drawing.Point(600, 300)
        Me.DataMaTrai.Name = "DataMaTrai"
        Me.DataMaTrai.Size = New System.Drawing.Size(60, 40)
        Me.DataMaTrai.Visible = False
        Me.DataMaTrai.RowHeadersWidth = 60
        Me.DataMaTrai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.HeaderText = "Ma"
        Me.DataGridViewTextBoxColumn17.Width = 60
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataMTTrai
        '
        Me.DataMTTrai.AllowUserToAddRows = False
        Me.DataMTTrai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7})
        Me.DataMTTrai.Location = New System.Drawing.Point(600, 300)
        Me.DataMTTrai.Name = "DataMTTrai"
        Me.DataMTTrai.Size = New System.Drawing.Size(60, 40)
        Me.DataMTTrai.Visible = False
        Me.DataMTTrai.RowHeadersWidth = 60
        Me.DataMTTrai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.HeaderText = "MT"
        Me.DataGridViewTextBoxColumn7.Width = 60
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataSPhai
        '
        Me.DataSPhai.AllowUserToAddRows = False
        Me.DataSPhai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8})
        Me.DataSPhai.Location = New System.Drawing.Point(600, 300)
        Me.DataSPhai.Name = "DataSPhai"
        Me.DataSPhai.Size = New System.Drawing.Size(60, 40)
        Me.DataSPhai.Visible = False
        Me.DataSPhai.RowHeadersWidth = 60
        Me.DataSPhai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.HeaderText = "S"
        Me.DataGridViewTextBoxColumn8.Width = 60
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataHPhai
        '
        Me.DataHPhai.AllowUserToAddRows = False
        Me.DataHPhai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9})
        Me.DataHPhai.Location = New System.Drawing.Point(600, 300)
        Me.DataHPhai.Name = "DataHPhai"
        Me.DataHPhai.Size = New System.Drawing.Size(60, 40)
        Me.DataHPhai.Visible = False
        Me.DataHPhai.RowHeadersWidth = 60
        Me.DataHPhai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.HeaderText = "H"
        Me.DataGridViewTextBoxColumn9.Width = 60
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataMaPhai
        '
        Me.DataMaPhai.AllowUserToAddRows = False
        Me.DataMaPhai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16})
        Me.DataMaPhai.Location = New System.Drawing.Point(600, 300)
        Me.DataMaPhai.Name = "DataMaPhai"
        Me.DataMaPhai.Size = New System.Drawing.Size(60, 40)
        Me.DataMaPhai.Visible = False
        Me.DataMaPhai.RowHeadersWidth = 60
        Me.DataMaPhai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.HeaderText = "Ma"
        Me.DataGridViewTextBoxColumn16.Width = 60
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataMTPhai
        '
        Me.DataMTPhai.AllowUserToAddRows = False
        Me.DataMTPhai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10})
        Me.DataMTPhai.Location = New System.Drawing.Point(600, 300)
        Me.DataMTPhai.Name = "DataMTPhai"
        Me.DataMTPhai.Size = New System.Drawing.Size(60, 40)
        Me.DataMTPhai.Visible = False
        Me.DataMTPhai.RowHeadersWidth = 60
        Me.DataMTPhai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.HeaderText = "MT"
        Me.DataGridViewTextBoxColumn10.Width = 60
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.CmdChonPolyline)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.CmdGoctuyen)
        Me.GroupBox1.Controls.Add(Me.chkChenCoctaidinh)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.CmdCapnhat)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 140)
        Me.GroupBox1.Text = "Các bước"
        Me.GroupBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "1. Tuyến"
        '
        'CmdChonPolyline
        '
        Me.CmdChonPolyline.Location = New System.Drawing.Point(110, 18)
        Me.CmdChonPolyline.Name = "CmdChonPolyline"
        Me.CmdChonPolyline.Size = New System.Drawing.Size(100, 25)
        Me.CmdChonPolyline.Text = "Chọn tuyến"
        Me.CmdChonPolyline.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 54)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "2. Gốc tuyến"
        '
        'CmdGoctuyen
        '
        Me.CmdGoctuyen.Location = New System.Drawing.Point(110, 48)
        Me.CmdGoctuyen.Name = "CmdGoctuyen"
        Me.CmdGoctuyen.Size = New System.Drawing.Size(100, 25)
        Me.CmdGoctuyen.Text = "Chọn gốc"
        Me.CmdGoctuyen.UseVisualStyleBackColor = True
        '
        'chkChenCoctaidinh
        '
        Me.chkChenCoctaidinh.Location = New System.Drawing.Point(8, 80)
        Me.chkChenCoctaidinh.Name = "chkChenCoctaidinh"
        Me.chkChenCoctaidinh.Size = New System.Drawing.Size(200, 18)
        Me.chkChenCoctaidinh.Text = "Cọc tại đỉnh tuyến"
        Me.chkChenCoctaidinh.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 110)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "3. Bảng số liệu"
        '
        'CmdCapnhat
        '
        Me.CmdCapnhat.Location = New System.Drawing.Point(110, 104)
        Me.CmdCapnhat.Name = "CmdCapnhat"
        Me.CmdCapnhat.Size = New System.Drawing.Size(100, 25)
        Me.CmdCapnhat.Text = "Cập nhật"
        Me.CmdCapnhat.UseVisualStyleBackColor = True
        '
        'GrpCocKC
        '
        Me.GrpCocKC.Controls.Add(Me.Label17)
        Me.GrpCocKC.Controls.Add(Me.txtSmin)
        Me.GrpCocKC.Controls.Add(Me.Label18)
        Me.GrpCocKC.Controls.Add(Me.txtSmax)
        Me.GrpCocKC.Controls.Add(Me.Label19)
        Me.GrpCocKC.Controls.Add(Me.txtds)
        Me.GrpCocKC.Controls.Add(Me.Label15)
        Me.GrpCocKC.Controls.Add(Me.cmdPSCoctheoKC)
        Me.GrpCocKC.Controls.Add(Me.cmdChenCoctrentuyen)
        Me.GrpCocKC.Location = New System.Drawing.Point(6, 152)
        Me.GrpCocKC.Name = "GrpCocKC"
        Me.GrpCocKC.Size = New System.Drawing.Size(220, 150)
        Me.GrpCocKC.Text = "Cọc theo khoảng cách"
        Me.GrpCocKC.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Từ (m)"
        '
        'txtSmin
        '
        Me.txtSmin.Location = New System.Drawing.Point(110, 21)
        Me.txtSmin.Name = "txtSmin"
        Me.txtSmin.Size = New System.Drawing.Size(100, 20)
        Me.txtSmin.Text = "0"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Đến (m)"
        '
        'txtSmax
        '
        Me.txtSmax.Location = New System.Drawing.Point(110, 47)
        Me.txtSmax.Name = "txtSmax"
        Me.txtSmax.Size = New System.Drawing.Size(100, 20)
        Me.txtSmax.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 76)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Khoảng cách (m)"
        '
        'txtds
        '
        Me.txtds.Location = New System.Drawing.Point(110, 73)
        Me.txtds.Name = "txtds"
        Me.txtds.Size = New System.Drawing.Size(100, 20)
        Me.txtds.Text = "20"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Cọc trên tuyến:"
        '
        'cmdPSCoctheoKC
        '
        Me.cmdPSCoctheoKC.Location = New System.Drawing.Point(8, 118)
        Me.cmdPSCoctheoKC.Name = "cmdPSCoctheoKC"
        Me.cmdPSCoctheoKC.Size = New System.Drawing.Size(100, 25)
        Me.cmdPSCoctheoKC.Text = "Theo k.cách"
        Me.cmdPSCoctheoKC.UseVisualStyleBackColor = True
        '
        'cmdChenCoctrentuyen
        '
        Me.cmdChenCoctrentuyen.Location = New System.Drawing.Point(110, 118)
        Me.cmdChenCoctrentuyen.Name = "cmdChenCoctrentuyen"
        Me.cmdChenCoctrentuyen.Size = New System.Drawing.Size(100, 25)
        Me.cmdChenCoctrentuyen.Text = "Chèn cọc"
        Me.cmdChenCoctrentuyen.UseVisualStyleBackColor = True
        '
        'GrpCocDB
        '
        Me.GrpCocDB.Controls.Add(Me.chkGiaoDuong)
        Me.GrpCocDB.Controls.Add(Me.cboLopDuong)
        Me.GrpCocDB.Controls.Add(Me.btChonLopDuong)
        Me.GrpCocDB.Controls.Add(Me.chkGiaoNha)
        Me.GrpCocDB.Controls.Add(Me.cboLopNha)
        Me.GrpCocDB.Controls.Add(Me.btChonLopNha)
        Me.GrpCocDB.Controls.Add(Me.chkGiaoTuong)
        Me.GrpCocDB.Controls.Add(Me.cboLopTuong)
        Me.GrpCocDB.Controls.Add(Me.btChonLopTuong)
        Me.GrpCocDB.Location = New System.Drawing.Point(232, 6)
        Me.GrpCocDB.Name = "GrpCocDB"
        Me.GrpCocDB.Size = New System.Drawing.Size(230, 170)
        Me.GrpCocDB.Text = "Cọc giao cắt"
        Me.GrpCocDB.TabStop = False
        '
        'chkGiaoDuong
        '
        Me.chkGiaoDuong.Location = New System.Drawing.Point(8, 20)
        Me.chkGiaoDuong.Name = "chkGiaoDuong"
        Me.chkGiaoDuong.Size = New System.Drawing.Size(200, 18)
        Me.chkGiaoDuong.Text = "Giao với đường"
        Me.chkGiaoDuong.UseVisualStyleBackColor = True
        '
        'cboLopDuong
        '
        Me.cboLopDuong.Location = New System.Drawing.Point(8, 40)
        Me.cboLopDuong.Name = "cboLopDuong"
        Me.cboLopDuong.Size = New System.Drawing.Size(180, 22)
        Me.cboLopDuong.Enabled = False
        '
        'btChonLopDuong
        '
        Me.btChonLopDuong.Location = New System.Drawing.Point(192, 39)
        Me.btChonLopDuong.Name = "btChonLopDuong"
        Me.btChonLopDuong.Size = New System.Drawing.Size(30, 23)
        Me.btChonLopDuong.Text = "..."
        Me.btChonLopDuong.Enabled = False
        Me.btChonLopDuong.UseVisualStyleBackColor = True
        '
        'chkGiaoNha
        '
        Me.chkGiaoNha.Location = New System.Drawing.Point(8, 68)
        Me.chkGiaoNha.Name = "chkGiaoNha"
        Me.chkGiaoNha.Size = New System.Drawing.Size(200, 18)
        Me.chkGiaoNha.Text = "Giao với nhà"
        Me.chkGiaoNha.UseVisualStyleBackColor = True
        '
        'cboLopNha
        '
        Me.cboLopNha.Location = New System.Drawing.Point(8, 88)
        Me.cboLopNha.Name = "cboLopNha"
        Me.cboLopNha.Size = New System.Drawing.Size(180, 22)
        Me.cboLopNha.Enabled = False
        '
        'btChonLopNha
        '
        Me.btChonLopNha.Location = New System.Drawing.Point(192, 87)
        Me.btChonLopNha.Name = "btChonLopNha"
        Me.btChonLopNha.Size = New System.Drawing.Size(30, 23)
        Me.btChonLopNha.Text = "..."
        Me.btChonLopNha.Enabled = False
        Me.btChonLopNha.UseVisualStyleBackColor = True
        '
        'chkGiaoTuong
        '
        Me.chkGiaoTuong.Location = New System.Drawing.Point(8, 116)
        Me.chkGiaoTuong.Name = "chkGiaoTuong"
        Me.chkGiaoTuong.Size = New System.Drawing.Size(200, 18)
        Me.chkGiaoTuong.Text = "Giao với tường"
        Me.chkGiaoTuong.UseVisualStyleBackColor = True
        '
        'cboLopTuong
        '
        Me.cboLopTuong.Location = New System.Drawing.Point(8, 136)
        Me.cboLopTuong.Name = "cboLopTuong"
        Me.cboLopTuong.Size = New System.Drawing.Size(180, 22)
        Me.cboLopTuong.Enabled = False
        '
        'btChonLopTuong
        '
        Me.btChonLopTuong.Location = New System.Drawing.Point(192, 135)
        Me.btChonLopTuong.Name = "btChonLopTuong"
        Me.btChonLopTuong.Size = New System.Drawing.Size(30, 23)
        Me.btChonLopTuong.Text = "..."
        Me.btChonLopTuong.Enabled = False
        Me.btChonLopTuong.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optTDtoTIN)
        Me.GroupBox4.Controls.Add(Me.optTDtoNearest)
        Me.GroupBox4.Controls.Add(Me.optTDtoPline3D)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.cboLayerBlockTD)
        Me.GroupBox4.Controls.Add(Me.btSelLayerTD)
        Me.GroupBox4.Controls.Add(Me.cboEntTD)
        Me.GroupBox4.Controls.Add(Me.lbRmax)
        Me.GroupBox4.Controls.Add(Me.txtRmax)
        Me.GroupBox4.Location = New System.Drawing.Point(468, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(238, 176)
        Me.GroupBox4.Text = "Cao độ trắc dọc"
        Me.GroupBox4.TabStop = False
        '
        'optTDtoTIN
        '
        Me.optTDtoTIN.Location = New System.Drawing.Point(8, 18)
        Me.optTDtoTIN.Name = "optTDtoTIN"
        Me.optTDtoTIN.Size = New System.Drawing.Size(220, 18)
        Me.optTDtoTIN.Text = "Nội suy từ mô hình TIN"
        Me.optTDtoTIN.UseVisualStyleBackColor = True
        '
        'optTDtoNearest
        '
        Me.optTDtoNearest.Location = New System.Drawing.Point(8, 38)
        Me.optTDtoNearest.Name = "optTDtoNearest"
        Me.optTDtoNearest.Size = New System.Drawing.Size(220, 18)
        Me.optTDtoNearest.Text = "Điểm gần nhất"
        Me.optTDtoNearest.Checked = True
        Me.optTDtoNearest.TabStop = True
        Me.optTDtoNearest.UseVisualStyleBackColor = True
        '
        'optTDtoPline3D
        '
        Me.optTDtoPline3D.Location = New System.Drawing.Point(8, 58)
        Me.optTDtoPline3D.Name = "optTDtoPline3D"
        Me.optTDtoPline3D.Size = New System.Drawing.Size(220, 18)
        Me.optTDtoPline3D.Text = "Theo tuyến 3D"
        Me.optTDtoPline3D.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 84)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Lớp"
        '
        'cboLayerBlockTD
        '
        Me.cboLayerBlockTD.Location = New System.Drawing.Point(40, 81)
        Me.cboLayerBlockTD.Name = "cboLayerBlockTD"
        Me.cboLayerBlockTD.Size = New System.Drawing.Size(156, 22)
        '
        'btSelLayerTD
        '
        Me.btSelLayerTD.Location = New System.Drawing.Point(200, 80)
        Me.btSelLayerTD.Name = "btSelLayerTD"
        Me.btSelLayerTD.Size = New System.Drawing.Size(30, 23)
        Me.btSelLayerTD.Text = "..."
        Me.btSelLayerTD.UseVisualStyleBackColor = True
        '
        'cboEntTD
        '
        Me.cboEntTD.Items.AddRange(New Object() {"Chữ 3D (Text 3D)", "Chữ 2D đọc Z từ chữ", "Điểm 3D (Point 3D)", "Khối 3D (Block 3D)", "Đường thẳng 3D"})
        Me.cboEntTD.Location = New System.Drawing.Point(8, 108)
        Me.cboEntTD.Name = "cboEntTD"
        Me.cboEntTD.Size = New System.Drawing.Size(222, 22)
        Me.cboEntTD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lbRmax
        '
        Me.lbRmax.AutoSize = True
        Me.lbRmax.Location = New System.Drawing.Point(8, 144)
        Me.lbRmax.Name = "lbRmax"
        Me.lbRmax.Text = "Bán kính tìm (m)"
        '
        'txtRmax
        '
        Me.txtRmax.Location = New System.Drawing.Point(150, 141)
        Me.txtRmax.Name = "txtRmax"
        Me.txtRmax.Size = New System.Drawing.Size(80, 20)
        Me.txtRmax.Text = "5"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optTNtoTIN)
        Me.GroupBox5.Controls.Add(Me.optTNtoNearest)
        Me.GroupBox5.Controls.Add(Me.optTNtoEnt3D)
        Me.GroupBox5.Controls.Add(Me.cboLayerBlockTN)
        Me.GroupBox5.Controls.Add(Me.btSelLayerTN)
        Me.GroupBox5.Controls.Add(Me.cboEntTN)
        Me.GroupBox5.Controls.Add(Me.lbLechMCN)
        Me.GroupBox5.Controls.Add(Me.txtHmax)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.txtDmax)
        Me.GroupBox5.Location = New System.Drawing.Point(468, 188)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(238, 200)
        Me.GroupBox5.Text = "Cao độ trắc ngang"
        Me.GroupBox5.TabStop = False
        '
        'optTNtoTIN
        '
        Me.optTNtoTIN.Location = New System.Drawing.Point(8, 18)
        Me.optTNtoTIN.Name = "optTNtoTIN"
        Me.optTNtoTIN.Size = New System.Drawing.Size(220, 18)
        Me.optTNtoTIN.Text = "Nội suy từ mô hình TIN"
        Me.optTNtoTIN.UseVisualStyleBackColor = True
        '
        'optTNtoNearest
        '
        Me.optTNtoNearest.Location = New System.Drawing.Point(8, 38)
        Me.optTNtoNearest.Name = "optTNtoNearest"
        Me.optTNtoNearest.Size = New System.Drawing.Size(220, 18)
        Me.optTNtoNearest.Text = "Điểm gần nhất"
        Me.optTNtoNearest.Checked = True
        Me.optTNtoNearest.TabStop = True
        Me.optTNtoNearest.UseVisualStyleBackColor = True
        '
        'optTNtoEnt3D
        '
        Me.optTNtoEnt3D.Location = New System.Drawing.Point(8, 58)
        Me.optTNtoEnt3D.Name = "optTNtoEnt3D"
        Me.optTNtoEnt3D.Size = New System.Drawing.Size(220, 18)
        Me.optTNtoEnt3D.Text = "Theo đường 3D"
        Me.optTNtoEnt3D.UseVisualStyleBackColor = True
        '
        'cboLayerBlockTN
        '
        Me.cboLayerBlockTN.Location = New System.Drawing.Point(8, 81)
        Me.cboLayerBlockTN.Name = "cboLayerBlockTN"
        Me.cboLayerBlockTN.Size = New System.Drawing.Size(188, 22)
        '
        'btSelLayerTN
        '
        Me.btSelLayerTN.Location = New System.Drawing.Point(200, 80)
        Me.btSelLayerTN.Name = "btSelLayerTN"
        Me.btSelLayerTN.Size = New System.Drawing.Size(30, 23)
        Me.btSelLayerTN.Text = "..."
        Me.btSelLayerTN.UseVisualStyleBackColor = True
        '
        'cboEntTN
        '
        Me.cboEntTN.Items.AddRange(New Object() {"Chữ 3D (Text 3D)", "Chữ 2D đọc Z từ chữ", "Điểm 3D (Point 3D)", "Khối 3D (Block 3D)", "Đường thẳng 3D"})
        Me.cboEntTN.Location = New System.Drawing.Point(8, 108)
        Me.cboEntTN.Name = "cboEntTN"
        Me.cboEntTN.Size = New System.Drawing.Size(222, 22)
        Me.cboEntTN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lbLechMCN
        '
        Me.lbLechMCN.AutoSize = True
        Me.lbLechMCN.Location = New System.Drawing.Point(8, 144)
        Me.lbLechMCN.Name = "lbLechMCN"
        Me.lbLechMCN.Text = "Lệch mặt cắt (m)"
        '
        'txtHmax
        '
        Me.txtHmax.Location = New System.Drawing.Point(150, 141)
        Me.txtHmax.Name = "txtHmax"
        Me.txtHmax.Size = New System.Drawing.Size(80, 20)
        Me.txtHmax.Text = "1"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 170)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Nửa bề rộng (m)"
        '
        'txtDmax
        '
        Me.txtDmax.Location = New System.Drawing.Point(150, 167)
        Me.txtDmax.Name = "txtDmax"
        Me.txtDmax.Size = New System.Drawing.Size(80, 20)
        Me.txtDmax.Text = "20"
        '
        'BangTD
        '
        Me.BangTD.AllowUserToAddRows = False
        Me.BangTD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.BangTD.Location = New System.Drawing.Point(4, 5)
        Me.BangTD.Name = "BangTD"
        Me.BangTD.Size = New System.Drawing.Size(705, 456)
        Me.BangTD.RowHeadersWidth = 60
        Me.BangTD.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tên cọc"
        Me.DataGridViewTextBoxColumn1.Width = 110
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.HeaderText = "K.cách lẻ"
        Me.DataGridViewTextBoxColumn2.Width = 110
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Cao độ TN"
        Me.DataGridViewTextBoxColumn3.Width = 110
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Góc chắn"
        Me.DataGridViewTextBoxColumn4.Width = 110
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Bán kính"
        Me.DataGridViewTextBoxColumn5.Width = 110
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ListBoxTD
        '
        Me.ListBoxTD.Location = New System.Drawing.Point(4, 5)
        Me.ListBoxTD.Name = "ListBoxTD"
        Me.ListBoxTD.Size = New System.Drawing.Size(113, 454)
        Me.ListBoxTD.IntegralHeight = False
        '
        'lbTrai
        '
        Me.lbTrai.AutoSize = True
        Me.lbTrai.Location = New System.Drawing.Point(126, 9)
        Me.lbTrai.Name = "lbTrai"
        Me.lbTrai.Text = "Trái"
        '
        'BangTNTrai
        '
        Me.BangTNTrai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.Column4})
        Me.BangTNTrai.Location = New System.Drawing.Point(121, 5)
        Me.BangTNTrai.Name = "BangTNTrai"
        Me.BangTNTrai.Size = New System.Drawing.Size(585, 223)
        Me.BangTNTrai.RowHeadersWidth = 60
        Me.BangTNTrai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.HeaderText = "K.cách lẻ"
        Me.DataGridViewTextBoxColumn11.Width = 80
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Cao độ TN"
        Me.DataGridViewTextBoxColumn12.Width = 80
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.HeaderText = "Mã địa vật"
        Me.DataGridViewTextBoxColumn13.Width = 75
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.Name = "Column4"
        Me.Column4.HeaderText = "Mô tả"
        Me.Column4.Width = 75
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lbPhai
        '
        Me.lbPhai.AutoSize = True
        Me.lbPhai.Location = New System.Drawing.Point(126, 237)
        Me.lbPhai.Name = "lbPhai"
        Me.lbPhai.Text = "Phải"
        '
        'BangTNPhai
        '
        Me.BangTNPhai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.Column2, Me.Column3})
        Me.BangTNPhai.Location = New System.Drawing.Point(121, 235)
        Me.BangTNPhai.Name = "BangTNPhai"
        Me.BangTNPhai.Size = New System.Drawing.Size(585, 223)
        Me.BangTNPhai.RowHeadersWidth = 60
        Me.BangTNPhai.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.HeaderText = "K.cách lẻ"
        Me.DataGridViewTextBoxColumn14.Width = 80
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.HeaderText = "Cao độ TN"
        Me.DataGridViewTextBoxColumn15.Width = 80
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        Me.Column2.Name = "Column2"
        Me.Column2.HeaderText = "Mã địa vật"
        Me.Column2.Width = 75
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.Name = "Column3"
        Me.Column3.HeaderText = "Mô tả"
        Me.Column3.Width = 75
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.cboTuyen)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(220, 50)
        Me.GroupBox10.Text = "Tuyến cần vẽ"
        Me.GroupBox10.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 23)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Tên tuyến"
        '
        'cboTuyen
        '
        Me.cboTuyen.Location = New System.Drawing.Point(90, 19)
        Me.cboTuyen.Name = "cboTuyen"
        Me.cboTuyen.Size = New System.Drawing.Size(120, 22)
        Me.cboTuyen.Text = "Tuyen1"
        '
        'fraDauTD
        '
        Me.fraDauTD.Controls.Add(Me.Label1)
        Me.fraDauTD.Controls.Add(Me.txtTD_tlngang)
        Me.fraDauTD.Controls.Add(Me.Label2)
        Me.fraDauTD.Controls.Add(Me.txtTD_tldung)
        Me.fraDauTD.Controls.Add(Me.Label5)
        Me.fraDauTD.Controls.Add(Me.txtHTextTD)
        Me.fraDauTD.Controls.Add(Me.Label6)
        Me.fraDauTD.Controls.Add(Me.txtDCX_TD)
        Me.fraDauTD.Controls.Add(Me.OptTD_KCle)
        Me.fraDauTD.Controls.Add(Me.OptTD_KCdon)
        Me.fraDauTD.Controls.Add(Me.chkCaodoTK)
        Me.fraDauTD.Location = New System.Drawing.Point(6, 62)
        Me.fraDauTD.Name = "fraDauTD"
        Me.fraDauTD.Size = New System.Drawing.Size(220, 220)
        Me.fraDauTD.Text = "Trắc dọc"
        Me.fraDauTD.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Tỷ lệ ngang 1/"
        '
        'txtTD_tlngang
        '
        Me.txtTD_tlngang.Location = New System.Drawing.Point(130, 19)
        Me.txtTD_tlngang.Name = "txtTD_tlngang"
        Me.txtTD_tlngang.Size = New System.Drawing.Size(80, 20)
        Me.txtTD_tlngang.Text = "1000"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Tỷ lệ đứng 1/"
        '
        'txtTD_tldung
        '
        Me.txtTD_tldung.Location = New System.Drawing.Point(130, 45)
        Me.txtTD_tldung.Name = "txtTD_tldung"
        Me.txtTD_tldung.Size = New System.Drawing.Size(80, 20)
        Me.txtTD_tldung.Text = "100"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Cao chữ (mm)"
        '
        'txtHTextTD
        '
        Me.txtHTextTD.Location = New System.Drawing.Point(130, 71)
        Me.txtHTextTD.Name = "txtHTextTD"
        Me.txtHTextTD.Size = New System.Drawing.Size(80, 20)
        Me.txtHTextTD.Text = "2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Định dạng số"
        '
        'txtDCX_TD
        '
        Me.txtDCX_TD.Location = New System.Drawing.Point(130, 97)
        Me.txtDCX_TD.Name = "txtDCX_TD"
        Me.txtDCX_TD.Size = New System.Drawing.Size(80, 20)
        Me.txtDCX_TD.Text = "0.00"
        '
        'OptTD_KCle
        '
        Me.OptTD_KCle.Location = New System.Drawing.Point(8, 126)
        Me.OptTD_KCle.Name = "OptTD_KCle"
        Me.OptTD_KCle.Size = New System.Drawing.Size(200, 18)
        Me.OptTD_KCle.Text = "Khoảng cách lẻ"
        Me.OptTD_KCle.Checked = True
        Me.OptTD_KCle.TabStop = True
        Me.OptTD_KCle.UseVisualStyleBackColor = True
        '
        'OptTD_KCdon
        '
        Me.OptTD_KCdon.Location = New System.Drawing.Point(8, 148)
        Me.OptTD_KCdon.Name = "OptTD_KCdon"
        Me.OptTD_KCdon.Size = New System.Drawing.Size(200, 18)
        Me.OptTD_KCdon.Text = "Khoảng cách cộng dồn"
        Me.OptTD_KCdon.UseVisualStyleBackColor = True
        '
        'chkCaodoTK
        '
        Me.chkCaodoTK.Location = New System.Drawing.Point(8, 174)
        Me.chkCaodoTK.Name = "chkCaodoTK"
        Me.chkCaodoTK.Size = New System.Drawing.Size(200, 18)
        Me.chkCaodoTK.Text = "Có cao độ thiết kế"
        Me.chkCaodoTK.UseVisualStyleBackColor = True
        '
        'fraDauTN
        '
        Me.fraDauTN.Controls.Add(Me.Label3)
        Me.fraDauTN.Controls.Add(Me.txtTN_tlngang)
        Me.fraDauTN.Controls.Add(Me.Label4)
        Me.fraDauTN.Controls.Add(Me.txtTN_tldung)
        Me.fraDauTN.Controls.Add(Me.Label7)
        Me.fraDauTN.Controls.Add(Me.txtHTextTN)
        Me.fraDauTN.Controls.Add(Me.Label8)
        Me.fraDauTN.Controls.Add(Me.txtDCX_TN)
        Me.fraDauTN.Controls.Add(Me.Label11)
        Me.fraDauTN.Controls.Add(Me.txtDauco)
        Me.fraDauTN.Controls.Add(Me.Label12)
        Me.fraDauTN.Controls.Add(Me.txtnCol)
        Me.fraDauTN.Controls.Add(Me.Label26)
        Me.fraDauTN.Controls.Add(Me.txtDistCol)
        Me.fraDauTN.Controls.Add(Me.Label27)
        Me.fraDauTN.Controls.Add(Me.txtDistRow)
        Me.fraDauTN.Controls.Add(Me.OptTN_KCle)
        Me.fraDauTN.Controls.Add(Me.OptTN_KCdon)
        Me.fraDauTN.Location = New System.Drawing.Point(232, 6)
        Me.fraDauTN.Name = "fraDauTN"
        Me.fraDauTN.Size = New System.Drawing.Size(230, 290)
        Me.fraDauTN.Text = "Trắc ngang"
        Me.fraDauTN.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Tỷ lệ ngang 1/"
        '
        'txtTN_tlngang
        '
        Me.txtTN_tlngang.Location = New System.Drawing.Point(140, 19)
        Me.txtTN_tlngang.Name = "txtTN_tlngang"
        Me.txtTN_tlngang.Size = New System.Drawing.Size(80, 20)
        Me.txtTN_tlngang.Text = "200"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Tỷ lệ đứng 1/"
        '
        'txtTN_tldung
        '
        Me.txtTN_tldung.Location = New System.Drawing.Point(140, 45)
        Me.txtTN_tldung.Name = "txtTN_tldung"
        Me.txtTN_tldung.Size = New System.Drawing.Size(80, 20)
        Me.txtTN_tldung.Text = "200"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Cao chữ (mm)"
        '
        'txtHTextTN
        '
        Me.txtHTextTN.Location = New System.Drawing.Point(140, 71)
        Me.txtHTextTN.Name = "txtHTextTN"
        Me.txtHTextTN.Size = New System.Drawing.Size(80, 20)
        Me.txtHTextTN.Text = "2"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Định dạng số"
        '
        'txtDCX_TN
        '
        Me.txtDCX_TN.Location = New System.Drawing.Point(140, 97)
        Me.txtDCX_TN.Name = "txtDCX_TN"
        Me.txtDCX_TN.Size = New System.Drawing.Size(80, 20)
        Me.txtDCX_TN.Text = "0.00"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 126)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Đầu cọc (m)"
        '
        'txtDauco
        '
        Me.txtDauco.Location = New System.Drawing.Point(140, 123)
        Me.txtDauco.Name = "txtDauco"
        Me.txtDauco.Size = New System.Drawing.Size(80, 20)
        Me.txtDauco.Text = "1"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 152)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Số mặt cắt / hàng"
        '
        'txtnCol
        '
        Me.txtnCol.Location = New System.Drawing.Point(140, 149)
        Me.txtnCol.Name = "txtnCol"
        Me.txtnCol.Size = New System.Drawing.Size(80, 20)
        Me.txtnCol.Text = "3"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 178)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "K.cách cột (m)"
        '
        'txtDistCol
        '
        Me.txtDistCol.Location = New System.Drawing.Point(140, 175)
        Me.txtDistCol.Name = "txtDistCol"
        Me.txtDistCol.Size = New System.Drawing.Size(80, 20)
        Me.txtDistCol.Text = "60"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(8, 204)
        Me.Label27.Name = "Label27"
        Me.Label27.Text = "K.cách hàng (m)"
        '
        'txtDistRow
        '
        Me.txtDistRow.Location = New System.Drawing.Point(140, 201)
        Me.txtDistRow.Name = "txtDistRow"
        Me.txtDistRow.Size = New System.Drawing.Size(80, 20)
        Me.txtDistRow.Text = "40"
        '
        'OptTN_KCle
        '
        Me.OptTN_KCle.Location = New System.Drawing.Point(8, 232)
        Me.OptTN_KCle.Name = "OptTN_KCle"
        Me.OptTN_KCle.Size = New System.Drawing.Size(210, 18)
        Me.OptTN_KCle.Text = "Khoảng cách lẻ"
        Me.OptTN_KCle.Checked = True
        Me.OptTN_KCle.TabStop = True
        Me.OptTN_KCle.UseVisualStyleBackColor = True
        '
        'OptTN_KCdon
        '
        Me.OptTN_KCdon.Location = New System.Drawing.Point(8, 256)
        Me.OptTN_KCdon.Name = "OptTN_KCdon"
        Me.OptTN_KCdon.Size = New System.Drawing.Size(210, 18)
        Me.OptTN_KCdon.Text = "Khoảng cách cộng dồn"
        Me.OptTN_KCdon.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.txtMucSS)
        Me.GroupBox8.Controls.Add(Me.chkMSS)
        Me.GroupBox8.Controls.Add(Me.ChkInsertPaper)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.cboPaperSize)
        Me.GroupBox8.Location = New System.Drawing.Point(468, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(238, 124)
        Me.GroupBox8.Text = "Mức so sánh, khung"
        Me.GroupBox8.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Mức so sánh (m)"
        '
        'txtMucSS
        '
        Me.txtMucSS.Location = New System.Drawing.Point(140, 19)
        Me.txtMucSS.Name = "txtMucSS"
        Me.txtMucSS.Size = New System.Drawing.Size(88, 20)
        Me.txtMucSS.Text = "0"
        '
        'chkMSS
        '
        Me.chkMSS.Location = New System.Drawing.Point(8, 46)
        Me.chkMSS.Name = "chkMSS"
        Me.chkMSS.Size = New System.Drawing.Size(220, 18)
        Me.chkMSS.Text = "Mức so sánh theo từng cọc"
        Me.chkMSS.UseVisualStyleBackColor = True
        '
        'ChkInsertPaper
        '
        Me.ChkInsertPaper.Location = New System.Drawing.Point(8, 70)
        Me.ChkInsertPaper.Name = "ChkInsertPaper"
        Me.ChkInsertPaper.Size = New System.Drawing.Size(220, 18)
        Me.ChkInsertPaper.Text = "Chèn khung giấy"
        Me.ChkInsertPaper.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 98)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Khổ giấy"
        '
        'cboPaperSize
        '
        Me.cboPaperSize.Items.AddRange(New Object() {"A0", "A1"})
        Me.cboPaperSize.Location = New System.Drawing.Point(140, 94)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(88, 22)
        Me.cboPaperSize.Text = "A1"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.GroupBox7)
        Me.GroupBox13.Controls.Add(Me.cmdThongsoCoc)
        Me.GroupBox13.Location = New System.Drawing.Point(468, 136)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(238, 200)
        Me.GroupBox13.Text = "Ghi tên cọc"
        Me.GroupBox13.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label30)
        Me.GroupBox7.Controls.Add(Me.txtHText)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.txtOffset)
        Me.GroupBox7.Controls.Add(Me.OptSole)
        Me.GroupBox7.Controls.Add(Me.OptMotben)
        Me.GroupBox7.Controls.Add(Me.GrpChonben)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(226, 140)
        Me.GroupBox7.Text = "Thông số"
        Me.GroupBox7.TabStop = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Cao chữ"
        '
        'txtHText
        '
        Me.txtHText.Location = New System.Drawing.Point(130, 19)
        Me.txtHText.Name = "txtHText"
        Me.txtHText.Size = New System.Drawing.Size(88, 20)
        Me.txtHText.Text = "2"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 48)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Khoảng lệch"
        '
        'txtOffset
        '
        Me.txtOffset.Location = New System.Drawing.Point(130, 45)
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.Size = New System.Drawing.Size(88, 20)
        Me.txtOffset.Text = "3"
        '
        'OptSole
        '
        Me.OptSole.Location = New System.Drawing.Point(8, 76)
        Me.OptSole.Name = "OptSole"
        Me.OptSole.Size = New System.Drawing.Size(100, 18)
        Me.OptSole.Text = "Hai bên"
        Me.OptSole.Checked = True
        Me.OptSole.TabStop = True
        Me.OptSole.UseVisualStyleBackColor = True
        '
        'OptMotben
        '
        Me.OptMotben.Location = New System.Drawing.Point(8, 100)
        Me.OptMotben.Name = "OptMotben"
        Me.OptMotben.Size = New System.Drawing.Size(100, 18)
        Me.OptMotben.Text = "Một bên"
        Me.OptMotben.UseVisualStyleBackColor = True
        '
        'GrpChonben
        '
        Me.GrpChonben.Controls.Add(Me.OptBentrai)
        Me.GrpChonben.Controls.Add(Me.OptBenphai)
        Me.GrpChonben.Location = New System.Drawing.Point(112, 68)
        Me.GrpChonben.Name = "GrpChonben"
        Me.GrpChonben.Size = New System.Drawing.Size(106, 64)
        Me.GrpChonben.Enabled = False
        Me.GrpChonben.Text = ""
        Me.GrpChonben.TabStop = False
        '
        'OptBentrai
        '
        Me.OptBentrai.Location = New System.Drawing.Point(8, 16)
        Me.OptBentrai.Name = "OptBentrai"
        Me.OptBentrai.Size = New System.Drawing.Size(90, 18)
        Me.OptBentrai.Text = "Bên trái"
        Me.OptBentrai.Checked = True
        Me.OptBentrai.TabStop = True
        Me.OptBentrai.UseVisualStyleBackColor = True
        '
        'OptBenphai
        '
        Me.OptBenphai.Location = New System.Drawing.Point(8, 38)
        Me.OptBenphai.Name = "OptBenphai"
        Me.OptBenphai.Size = New System.Drawing.Size(90, 18)
        Me.OptBenphai.Text = "Bên phải"
        Me.OptBenphai.UseVisualStyleBackColor = True
        '
        'cmdThongsoCoc
        '
        Me.cmdThongsoCoc.Location = New System.Drawing.Point(6, 164)
        Me.cmdThongsoCoc.Name = "cmdThongsoCoc"
        Me.cmdThongsoCoc.Size = New System.Drawing.Size(120, 27)
        Me.cmdThongsoCoc.Text = "Ghi tên cọc"
        Me.cmdThongsoCoc.UseVisualStyleBackColor = True
        '
        'CmdVeTuyen
        '
        Me.CmdVeTuyen.Location = New System.Drawing.Point(6, 300)
        Me.CmdVeTuyen.Name = "CmdVeTuyen"
        Me.CmdVeTuyen.Size = New System.Drawing.Size(120, 27)
        Me.CmdVeTuyen.Text = "Vẽ tuyến"
        Me.CmdVeTuyen.UseVisualStyleBackColor = True
        '
        'CmdVeTD
        '
        Me.CmdVeTD.Location = New System.Drawing.Point(6, 332)
        Me.CmdVeTD.Name = "CmdVeTD"
        Me.CmdVeTD.Size = New System.Drawing.Size(120, 27)
        Me.CmdVeTD.Text = "Vẽ trắc dọc"
        Me.CmdVeTD.UseVisualStyleBackColor = True
        '
        'CmdVeTN
        '
        Me.CmdVeTN.Location = New System.Drawing.Point(6, 364)
        Me.CmdVeTN.Name = "CmdVeTN"
        Me.CmdVeTN.Size = New System.Drawing.Size(120, 27)
        Me.CmdVeTN.Text = "Vẽ trắc ngang"
        Me.CmdVeTN.UseVisualStyleBackColor = True
        '
        'frmMatcat
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(870, 560)
        Me.Name = "frmMatcat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vẽ mặt cắt tự nhiên"
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lbTiendo)
        Me.Controls.Add(Me.TrkZoom)
        Me.Controls.Add(Me.chkXemcoc)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.tbToolBar)
        Me.GrpChonben.ResumeLayout(False)
        Me.GrpChonben.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.fraDauTN.ResumeLayout(False)
        Me.fraDauTN.PerformLayout()
        Me.fraDauTD.ResumeLayout(False)
        Me.fraDauTD.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.BangTNPhai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BangTNTrai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BangTD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GrpCocDB.ResumeLayout(False)
        Me.GrpCocDB.PerformLayout()
        Me.GrpCocKC.ResumeLayout(False)
        Me.GrpCocKC.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataMTPhai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataMaPhai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataHPhai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSPhai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataMTTrai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataMaTrai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataHTrai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSTrai, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me._SSTab1_TabPage3.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage2.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        CType(Me.TrkZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
