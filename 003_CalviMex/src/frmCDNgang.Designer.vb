Partial Class frmCDNgang
    Inherits System.Windows.Forms.Form


    Public WithEvents mnu0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuthaotactep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKiemtrakhep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKiemTraTuyen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuKiemTraLuoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgCommonDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuthaotactep = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutaoluoimoi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnunhaptutep = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnughisolieuratep = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXuatToado = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu0 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuthoat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKiemTraLuoi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKiemtrakhep = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKiemTraTuyen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrogiup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHuongdan = New System.Windows.Forms.ToolStripMenuItem()
        Me.txttenluoi = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.fraNhapsaisodo = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtmb = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtmsa = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtmsb = New System.Windows.Forms.TextBox()
        Me.CboSSCanh = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtma = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtmQ = New System.Windows.Forms.TextBox()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtse = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtS = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtXY = New System.Windows.Forms.TextBox()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BangNhapdiemgoc = New CalviMex.Grid()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BangNhappvigoc = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BangNhapgocdo = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BangNhapcanhdo = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.GroupEllip = New System.Windows.Forms.GroupBox()
        Me.OptTrungbinh = New System.Windows.Forms.RadioButton()
        Me.OptTungdiem = New System.Windows.Forms.RadioButton()
        Me.CmdNhapdocao = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtHm = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtHo = New System.Windows.Forms.TextBox()
        Me.GroupGauss = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CboPhepchieu = New System.Windows.Forms.ComboBox()
        Me.BangNhapdocao = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage()
        Me.lstTendiem = New System.Windows.Forms.ListBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CboCapluoi = New System.Windows.Forms.ComboBox()
        Me.cmdKiemtra = New System.Windows.Forms.Button()
        Me.Bang3 = New CalviMex.Grid()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.MainMenu1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.fraNhapsaisodo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me.BangNhapdiemgoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage1.SuspendLayout()
        CType(Me.BangNhappvigoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage2.SuspendLayout()
        CType(Me.BangNhapgocdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage3.SuspendLayout()
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupEllip.SuspendLayout()
        Me.GroupGauss.SuspendLayout()
        CType(Me.BangNhapdocao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuthaotactep, Me.mnuKiemTraLuoi, Me.mnuTrogiup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(680, 24)
        '
        'mnuthaotactep
        '
        Me.mnuthaotactep.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnutaoluoimoi, Me.mnunhaptutep, Me.ToolStripSeparator1, Me.mnughisolieuratep, Me.mnuXuatToado, Me.mnu0, Me.mnuthoat})
        Me.mnuthaotactep.Name = "mnuthaotactep"
        Me.mnuthaotactep.Text = "&Thao tác tệp"
        '
        'mnutaoluoimoi
        '
        Me.mnutaoluoimoi.Name = "mnutaoluoimoi"
        Me.mnutaoluoimoi.Text = "Tạo lưới mới"
        '
        'mnunhaptutep
        '
        Me.mnunhaptutep.Name = "mnunhaptutep"
        Me.mnunhaptutep.Text = "Đọc số liệu từ tệp"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'mnughisolieuratep
        '
        Me.mnughisolieuratep.Name = "mnughisolieuratep"
        Me.mnughisolieuratep.Text = "Ghi số liệu ra tệp"
        '
        'mnuXuatToado
        '
        Me.mnuXuatToado.Name = "mnuXuatToado"
        Me.mnuXuatToado.Text = "Xuất tọa độ"
        '
        'mnu0
        '
        Me.mnu0.Name = "mnu0"
        '
        'mnuthoat
        '
        Me.mnuthoat.Name = "mnuthoat"
        Me.mnuthoat.Text = "Thoát"
        '
        'mnuKiemTraLuoi
        '
        Me.mnuKiemTraLuoi.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKiemtrakhep, Me.mnuKiemTraTuyen})
        Me.mnuKiemTraLuoi.Name = "mnuKiemTraLuoi"
        Me.mnuKiemTraLuoi.Text = "&Kiểm tra lưới"
        '
        'mnuKiemtrakhep
        '
        Me.mnuKiemtrakhep.Name = "mnuKiemtrakhep"
        Me.mnuKiemtrakhep.Text = "Kiểm tra khép hình"
        '
        'mnuKiemTraTuyen
        '
        Me.mnuKiemTraTuyen.Name = "mnuKiemTraTuyen"
        Me.mnuKiemTraTuyen.Text = "Kiểm tra tuyến"
        '
        'mnuTrogiup
        '
        Me.mnuTrogiup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHuongdan})
        Me.mnuTrogiup.Name = "mnuTrogiup"
        Me.mnuTrogiup.Text = "Trợ &Giúp"
        '
        'mnuHuongdan
        '
        Me.mnuHuongdan.Name = "mnuHuongdan"
        Me.mnuHuongdan.Text = "Hướng dẫn sử dụng"
        '
        'txttenluoi
        '
        Me.txttenluoi.Location = New System.Drawing.Point(8, 30)
        Me.txttenluoi.Name = "txttenluoi"
        Me.txttenluoi.Size = New System.Drawing.Size(664, 26)
        Me.txttenluoi.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.txttenluoi.ForeColor = System.Drawing.Color.Blue
        Me.txttenluoi.Text = "Tên công trình"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.fraNhapsaisodo)
        Me.Frame1.Controls.Add(Me.Command1)
        Me.Frame1.Controls.Add(Me.Command2)
        Me.Frame1.Location = New System.Drawing.Point(8, 60)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(161, 290)
        Me.Frame1.Text = "Thông số tính"
        Me.Frame1.TabStop = False
        '
        'fraNhapsaisodo
        '
        Me.fraNhapsaisodo.Controls.Add(Me.Label15)
        Me.fraNhapsaisodo.Controls.Add(Me.txtmb)
        Me.fraNhapsaisodo.Controls.Add(Me.Label16)
        Me.fraNhapsaisodo.Controls.Add(Me.Label17)
        Me.fraNhapsaisodo.Controls.Add(Me.txtmsa)
        Me.fraNhapsaisodo.Controls.Add(Me.Label18)
        Me.fraNhapsaisodo.Controls.Add(Me.txtmsb)
        Me.fraNhapsaisodo.Controls.Add(Me.CboSSCanh)
        Me.fraNhapsaisodo.Controls.Add(Me.Label19)
        Me.fraNhapsaisodo.Controls.Add(Me.txtma)
        Me.fraNhapsaisodo.Controls.Add(Me.Label6)
        Me.fraNhapsaisodo.Controls.Add(Me.txtmQ)
        Me.fraNhapsaisodo.Location = New System.Drawing.Point(6, 16)
        Me.fraNhapsaisodo.Name = "fraNhapsaisodo"
        Me.fraNhapsaisodo.Size = New System.Drawing.Size(149, 200)
        Me.fraNhapsaisodo.Text = "Nhập sai số"
        Me.fraNhapsaisodo.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Đo góc ( "" )"
        '
        'txtmb
        '
        Me.txtmb.Location = New System.Drawing.Point(100, 19)
        Me.txtmb.Name = "txtmb"
        Me.txtmb.Size = New System.Drawing.Size(41, 20)
        Me.txtmb.Text = "5"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Đo cạnh (mm)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(86, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "a"
        '
        'txtmsa
        '
        Me.txtmsa.Location = New System.Drawing.Point(100, 71)
        Me.txtmsa.Name = "txtmsa"
        Me.txtmsa.Size = New System.Drawing.Size(41, 20)
        Me.txtmsa.Text = "2"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(86, 100)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "b"
        '
        'txtmsb
        '
        Me.txtmsb.Location = New System.Drawing.Point(100, 97)
        Me.txtmsb.Name = "txtmsb"
        Me.txtmsb.Size = New System.Drawing.Size(41, 20)
        Me.txtmsb.Text = "3"
        '
        'CboSSCanh
        '
        Me.CboSSCanh.Items.AddRange(New Object() {"mD=+/-(a+b.ppm)", "mD=+/-sqr(a.a+b.b.ppm)"})
        Me.CboSSCanh.Location = New System.Drawing.Point(6, 123)
        Me.CboSSCanh.Name = "CboSSCanh"
        Me.CboSSCanh.Size = New System.Drawing.Size(137, 22)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 154)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Đo p.vị ( "" )"
        '
        'txtma
        '
        Me.txtma.Location = New System.Drawing.Point(100, 151)
        Me.txtma.Name = "txtma"
        Me.txtma.Size = New System.Drawing.Size(41, 20)
        Me.txtma.Text = "5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 178)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Giới hạn (mm)"
        '
        'txtmQ
        '
        Me.txtmQ.Location = New System.Drawing.Point(100, 175)
        Me.txtmQ.Name = "txtmQ"
        Me.txtmQ.Size = New System.Drawing.Size(41, 20)
        Me.txtmQ.Text = "5"
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(40, 224)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(81, 25)
        Me.Command1.Text = "Tí&nh"
        Me.Command1.UseVisualStyleBackColor = True
        '
        'Command2
        '
        Me.Command2.Location = New System.Drawing.Point(40, 256)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(81, 25)
        Me.Command2.Text = "T&hoát"
        Me.Command2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtse)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtS)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtXY)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 354)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(161, 96)
        Me.GroupBox2.Text = "Hiển thị kết quả"
        Me.GroupBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Góc ( "" )"
        '
        'txtse
        '
        Me.txtse.Location = New System.Drawing.Point(90, 19)
        Me.txtse.Name = "txtse"
        Me.txtse.Size = New System.Drawing.Size(60, 20)
        Me.txtse.Text = "00.0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Cạnh (m)"
        '
        'txtS
        '
        Me.txtS.Location = New System.Drawing.Point(90, 43)
        Me.txtS.Name = "txtS"
        Me.txtS.Size = New System.Drawing.Size(60, 20)
        Me.txtS.Text = "0.000"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Tọa độ (m)"
        '
        'txtXY
        '
        Me.txtXY.Location = New System.Drawing.Point(90, 67)
        Me.txtXY.Name = "txtXY"
        Me.txtXY.Size = New System.Drawing.Size(60, 20)
        Me.txtXY.Text = "0.000"
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
        Me.SSTab1.Location = New System.Drawing.Point(176, 60)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.Size = New System.Drawing.Size(496, 390)
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage0.Controls.Add(Me.BangNhapdiemgoc)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Text = "Điểm gốc"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "STT"
        '
        'BangNhapdiemgoc
        '
        Me.BangNhapdiemgoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.BangNhapdiemgoc.Location = New System.Drawing.Point(3, 3)
        Me.BangNhapdiemgoc.Name = "BangNhapdiemgoc"
        Me.BangNhapdiemgoc.Size = New System.Drawing.Size(482, 358)
        Me.BangNhapdiemgoc.RowHeadersWidth = 60
        Me.BangNhapdiemgoc.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'Column1
        '
        Me.Column1.Name = "Column1"
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Width = 120
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        Me.Column2.Name = "Column2"
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Width = 120
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.Name = "Column3"
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Width = 120
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.Label3)
        Me._SSTab1_TabPage1.Controls.Add(Me.BangNhappvigoc)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Text = "P.vị gốc"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "STT"
        '
        'BangNhappvigoc
        '
        Me.BangNhappvigoc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn5})
        Me.BangNhappvigoc.Location = New System.Drawing.Point(3, 3)
        Me.BangNhappvigoc.Name = "BangNhappvigoc"
        Me.BangNhappvigoc.Size = New System.Drawing.Size(482, 358)
        Me.BangNhappvigoc.RowHeadersWidth = 60
        Me.BangNhappvigoc.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn1.Width = 110
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn2.Width = 110
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn5.Width = 120
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.Label1)
        Me._SSTab1_TabPage2.Controls.Add(Me.BangNhapgocdo)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Text = "Góc đo"
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "STT"
        '
        'BangNhapgocdo
        '
        Me.BangNhapgocdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.Column4})
        Me.BangNhapgocdo.Location = New System.Drawing.Point(3, 3)
        Me.BangNhapgocdo.Name = "BangNhapgocdo"
        Me.BangNhapgocdo.Size = New System.Drawing.Size(482, 358)
        Me.BangNhapgocdo.RowHeadersWidth = 60
        Me.BangNhapgocdo.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn6.Width = 90
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn7.Width = 90
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn8.Width = 90
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.Name = "Column4"
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Width = 110
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage3
        '
        Me._SSTab1_TabPage3.Controls.Add(Me.Label11)
        Me._SSTab1_TabPage3.Controls.Add(Me.BangNhapcanhdo)
        Me._SSTab1_TabPage3.Controls.Add(Me.GroupBox1)
        Me._SSTab1_TabPage3.Controls.Add(Me.BangNhapdocao)
        Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
        Me._SSTab1_TabPage3.Text = "Cạnh đo"
        Me._SSTab1_TabPage3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(18, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "STT"
        '
        'BangNhapcanhdo
        '
        Me.BangNhapcanhdo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11})
        Me.BangNhapcanhdo.Location = New System.Drawing.Point(3, 3)
        Me.BangNhapcanhdo.Name = "BangNhapcanhdo"
        Me.BangNhapcanhdo.Size = New System.Drawing.Size(290, 358)
        Me.BangNhapcanhdo.RowHeadersWidth = 60
        Me.BangNhapcanhdo.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn9.Width = 70
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn10.Width = 70
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn11.Width = 80
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Check1)
        Me.GroupBox1.Controls.Add(Me.GroupEllip)
        Me.GroupBox1.Controls.Add(Me.GroupGauss)
        Me.GroupBox1.Location = New System.Drawing.Point(298, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(186, 212)
        Me.GroupBox1.Text = "Hiệu chỉnh cạnh"
        Me.GroupBox1.TabStop = False
        '
        'Check1
        '
        Me.Check1.Location = New System.Drawing.Point(8, 18)
        Me.Check1.Name = "Check1"
        Me.Check1.Size = New System.Drawing.Size(170, 18)
        Me.Check1.Text = "Có hiệu chỉnh cạnh đo"
        Me.Check1.UseVisualStyleBackColor = True
        '
        'GroupEllip
        '
        Me.GroupEllip.Controls.Add(Me.OptTrungbinh)
        Me.GroupEllip.Controls.Add(Me.OptTungdiem)
        Me.GroupEllip.Controls.Add(Me.CmdNhapdocao)
        Me.GroupEllip.Controls.Add(Me.Label9)
        Me.GroupEllip.Controls.Add(Me.txtHm)
        Me.GroupEllip.Controls.Add(Me.Label10)
        Me.GroupEllip.Controls.Add(Me.txtHo)
        Me.GroupEllip.Location = New System.Drawing.Point(6, 40)
        Me.GroupEllip.Name = "GroupEllip"
        Me.GroupEllip.Size = New System.Drawing.Size(174, 116)
        Me.GroupEllip.Text = "Từ mặt đất về Ellip"
        Me.GroupEllip.TabStop = False
        '
        'OptTrungbinh
        '
        Me.OptTrungbinh.Location = New System.Drawing.Point(8, 18)
        Me.OptTrungbinh.Name = "OptTrungbinh"
        Me.OptTrungbinh.Size = New System.Drawing.Size(90, 18)
        Me.OptTrungbinh.Checked = True
        Me.OptTrungbinh.TabStop = True
        Me.OptTrungbinh.Text = "Trung bình"
        Me.OptTrungbinh.UseVisualStyleBackColor = True
        '
        'OptTungdiem
        '
        Me.OptTungdiem.Location = New System.Drawing.Point(8, 40)
        Me.OptTungdiem.Name = "OptTungdiem"
        Me.OptTungdiem.Size = New System.Drawing.Size(90, 18)
        Me.OptTungdiem.Text = "Từng điểm"
        Me.OptTungdiem.UseVisualStyleBackColor = True
        '
        'CmdNhapdocao
        '
        Me.CmdNhapdocao.Location = New System.Drawing.Point(110, 38)
        Me.CmdNhapdocao.Name = "CmdNhapdocao"
        Me.CmdNhapdocao.Size = New System.Drawing.Size(56, 22)
        Me.CmdNhapdocao.Enabled = False
        Me.CmdNhapdocao.Text = "Đọc"
        Me.CmdNhapdocao.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Độ cao TB (m)"
        '
        'txtHm
        '
        Me.txtHm.Location = New System.Drawing.Point(110, 65)
        Me.txtHm.Name = "txtHm"
        Me.txtHm.Size = New System.Drawing.Size(56, 20)
        Me.txtHm.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Mặt chiếu Ho (m)"
        '
        'txtHo
        '
        Me.txtHo.Location = New System.Drawing.Point(110, 89)
        Me.txtHo.Name = "txtHo"
        Me.txtHo.Size = New System.Drawing.Size(56, 20)
        Me.txtHo.Text = "0"
        '
        'GroupGauss
        '
        Me.GroupGauss.Controls.Add(Me.Label8)
        Me.GroupGauss.Controls.Add(Me.CboPhepchieu)
        Me.GroupGauss.Location = New System.Drawing.Point(6, 158)
        Me.GroupGauss.Name = "GroupGauss"
        Me.GroupGauss.Size = New System.Drawing.Size(174, 48)
        Me.GroupGauss.Text = "Từ Ellip về mặt phẳng"
        Me.GroupGauss.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Phép chiếu"
        '
        'CboPhepchieu
        '
        Me.CboPhepchieu.Items.AddRange(New Object() {"GAUSS", "UTM 3*", "UTM 6*"})
        Me.CboPhepchieu.Location = New System.Drawing.Point(80, 19)
        Me.CboPhepchieu.Name = "CboPhepchieu"
        Me.CboPhepchieu.Size = New System.Drawing.Size(88, 22)
        '
        'BangNhapdocao
        '
        Me.BangNhapdocao.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13})
        Me.BangNhapdocao.Location = New System.Drawing.Point(298, 220)
        Me.BangNhapdocao.Name = "BangNhapdocao"
        Me.BangNhapdocao.Size = New System.Drawing.Size(186, 141)
        Me.BangNhapdocao.Visible = False
        Me.BangNhapdocao.RowHeadersWidth = 60
        Me.BangNhapdocao.TypeMode = CalviMex.Grid.TypeModeEnum.NextRow
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tên điểm"
        Me.DataGridViewTextBoxColumn12.Width = 55
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.HeaderText = "H (m)"
        Me.DataGridViewTextBoxColumn13.Width = 55
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_SSTab1_TabPage4
        '
        Me._SSTab1_TabPage4.Controls.Add(Me.lstTendiem)
        Me._SSTab1_TabPage4.Controls.Add(Me.GroupBox3)
        Me._SSTab1_TabPage4.Controls.Add(Me.cmdKiemtra)
        Me._SSTab1_TabPage4.Controls.Add(Me.Bang3)
        Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
        Me._SSTab1_TabPage4.Text = "Kiểm tra tuyến"
        Me._SSTab1_TabPage4.UseVisualStyleBackColor = True
        '
        'lstTendiem
        '
        Me.lstTendiem.Location = New System.Drawing.Point(3, 3)
        Me.lstTendiem.Name = "lstTendiem"
        Me.lstTendiem.Size = New System.Drawing.Size(95, 264)
        Me.lstTendiem.IntegralHeight = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CboCapluoi)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 272)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(95, 50)
        Me.GroupBox3.Text = "Cấp lưới"
        Me.GroupBox3.TabStop = False
        '
        'CboCapluoi
        '
        Me.CboCapluoi.Items.AddRange(New Object() {"Hạng IV", "Cấp 1", "Cấp 2", "Kinh vĩ"})
        Me.CboCapluoi.Location = New System.Drawing.Point(6, 19)
        Me.CboCapluoi.Name = "CboCapluoi"
        Me.CboCapluoi.Size = New System.Drawing.Size(83, 22)
        '
        'cmdKiemtra
        '
        Me.cmdKiemtra.Location = New System.Drawing.Point(3, 330)
        Me.cmdKiemtra.Name = "cmdKiemtra"
        Me.cmdKiemtra.Size = New System.Drawing.Size(95, 28)
        Me.cmdKiemtra.Text = "Kiểm tra tuyến"
        Me.cmdKiemtra.UseVisualStyleBackColor = True
        '
        'Bang3
        '
        Me.Bang3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4})
        Me.Bang3.Location = New System.Drawing.Point(104, 3)
        Me.Bang3.Name = "Bang3"
        Me.Bang3.Size = New System.Drawing.Size(381, 358)
        Me.Bang3.TypeMode = CalviMex.Grid.TypeModeEnum.NextCol
        Me.Bang3.RowHeadersWidth = 60
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn3.Width = 100
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column2"
        Me.DataGridViewTextBoxColumn4.Width = 100
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 456)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Size = New System.Drawing.Size(680, 14)
        Me.ProgressBar1.Visible = False
        '
        'frmCDNgang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 470)
        Me.MainMenuStrip = Me.MainMenu1
        Me.MaximizeBox = False
        Me.Name = "frmCDNgang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Đánh giá ổn định mốc chuyển dịch ngang"
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txttenluoi)
        Me.Controls.Add(Me.MainMenu1)
        CType(Me.Bang3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me._SSTab1_TabPage4.ResumeLayout(False)
        Me._SSTab1_TabPage4.PerformLayout()
        CType(Me.BangNhapdocao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupGauss.ResumeLayout(False)
        Me.GroupGauss.PerformLayout()
        Me.GroupEllip.ResumeLayout(False)
        Me.GroupEllip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.BangNhapcanhdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage3.ResumeLayout(False)
        Me._SSTab1_TabPage3.PerformLayout()
        CType(Me.BangNhapgocdo, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage2.PerformLayout()
        CType(Me.BangNhappvigoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        CType(Me.BangNhapdiemgoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.fraNhapsaisodo.ResumeLayout(False)
        Me.fraNhapsaisodo.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
