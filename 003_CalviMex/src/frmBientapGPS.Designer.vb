Partial Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBientapGPS))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btPathReportTTC = New System.Windows.Forms.Button()
        Me.txtPathReportTTC = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btAutoSearchTTC = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.radElevation = New System.Windows.Forms.RadioButton()
        Me.radHeight = New System.Windows.Forms.RadioButton()
        Me.btEndTTC = New System.Windows.Forms.Button()
        Me.CmdBientapTTC = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.bt3DAdjustmentTTC = New System.Windows.Forms.Button()
        Me.txtPath3DAdjustmentTTC = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btVectorProcessTTC = New System.Windows.Forms.Button()
        Me.txtPathVectorProcessTTC = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btPathReportTBC = New System.Windows.Forms.Button()
        Me.txtPathReportTBC = New System.Windows.Forms.TextBox()
        Me.btAdjustmentTBC = New System.Windows.Forms.Button()
        Me.txtPathAdjustmentTBC = New System.Windows.Forms.TextBox()
        Me.cboPatternTBC = New System.Windows.Forms.ComboBox()
        Me.FileListBoxTBC = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.Dir1TBC = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox()
        Me.DriTBC = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btEndTBC = New System.Windows.Forms.Button()
        Me.CmdBientapTBC = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btPathReportCompass = New System.Windows.Forms.Button()
        Me.txtPathReportCompass = New System.Windows.Forms.TextBox()
        Me.btAdjustmentCompass = New System.Windows.Forms.Button()
        Me.txtPathAdjustmentCompass = New System.Windows.Forms.TextBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.btEndCompass = New System.Windows.Forms.Button()
        Me.CmdBientapCompass = New System.Windows.Forms.Button()
        Me.cboPatternCompass = New System.Windows.Forms.ComboBox()
        Me.FileListBoxCompass = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.Dir1Compass = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox()
        Me.DriCompass = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btPathReportGPSPro = New System.Windows.Forms.Button()
        Me.txtPathReportGPSPro = New System.Windows.Forms.TextBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.btEndGPSPro = New System.Windows.Forms.Button()
        Me.CmdBientapGPSPro = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btReadGPSPro = New System.Windows.Forms.Button()
        Me.txtPathReadGPSPro = New System.Windows.Forms.TextBox()
        Me.DlgCommonDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.File1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(679, 256)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.TabPage1.Controls.Add(Me.btPathReportTTC)
        Me.TabPage1.Controls.Add(Me.txtPathReportTTC)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Controls.Add(Me.btAutoSearchTTC)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.btEndTTC)
        Me.TabPage1.Controls.Add(Me.CmdBientapTTC)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.bt3DAdjustmentTTC)
        Me.TabPage1.Controls.Add(Me.txtPath3DAdjustmentTTC)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.btVectorProcessTTC)
        Me.TabPage1.Controls.Add(Me.txtPathVectorProcessTTC)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(671, 225)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Biên tập TTC (Trimble)"
        Me.TabPage1.ToolTipText = "Biên tập kết quả bình sai phần mềm TTC (Trimble Total Control)"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btPathReportTTC
        '
        Me.btPathReportTTC.BackColor = System.Drawing.SystemColors.Control
        Me.btPathReportTTC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btPathReportTTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.btPathReportTTC.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPathReportTTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btPathReportTTC.Image = CType(resources.GetObject("btPathReportTTC.Image"), System.Drawing.Image)
        Me.btPathReportTTC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPathReportTTC.Location = New System.Drawing.Point(614, 132)
        Me.btPathReportTTC.Name = "btPathReportTTC"
        Me.btPathReportTTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btPathReportTTC.Size = New System.Drawing.Size(45, 25)
        Me.btPathReportTTC.TabIndex = 78
        Me.btPathReportTTC.Text = "  ..."
        Me.btPathReportTTC.UseVisualStyleBackColor = False
        '
        'txtPathReportTTC
        '
        Me.txtPathReportTTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathReportTTC.Location = New System.Drawing.Point(7, 136)
        Me.txtPathReportTTC.Name = "txtPathReportTTC"
        Me.txtPathReportTTC.Size = New System.Drawing.Size(602, 21)
        Me.txtPathReportTTC.TabIndex = 77
        Me.txtPathReportTTC.Text = "Đường dẫn tệp tin kết quả biên tập 7 bảng"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(346, 177)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(39, 37)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 76
        Me.PictureBox2.TabStop = False
        '
        'btAutoSearchTTC
        '
        Me.btAutoSearchTTC.BackColor = System.Drawing.SystemColors.Control
        Me.btAutoSearchTTC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btAutoSearchTTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.btAutoSearchTTC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAutoSearchTTC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btAutoSearchTTC.Image = My.Resources.Resources.openHS
        Me.btAutoSearchTTC.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btAutoSearchTTC.Location = New System.Drawing.Point(15, 7)
        Me.btAutoSearchTTC.Name = "btAutoSearchTTC"
        Me.btAutoSearchTTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btAutoSearchTTC.Size = New System.Drawing.Size(644, 25)
        Me.btAutoSearchTTC.TabIndex = 65
        Me.btAutoSearchTTC.Text = "Chọn thư mục chứa file kết quả giải cạnh và file kết quả bình sai 3D (tự động tìm " &
    "file *.htm)"
        Me.btAutoSearchTTC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAutoSearchTTC.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radElevation)
        Me.GroupBox1.Controls.Add(Me.radHeight)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 168)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(159, 50)
        Me.GroupBox1.TabIndex = 64
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cột cao độ địa phương"
        '
        'radElevation
        '
        Me.radElevation.AutoSize = True
        Me.radElevation.Location = New System.Drawing.Point(73, 20)
        Me.radElevation.Name = "radElevation"
        Me.radElevation.Size = New System.Drawing.Size(75, 19)
        Me.radElevation.TabIndex = 64
        Me.radElevation.Text = "Elevation"
        Me.radElevation.UseVisualStyleBackColor = True
        '
        'radHeight
        '
        Me.radHeight.AutoSize = True
        Me.radHeight.Checked = True
        Me.radHeight.Location = New System.Drawing.Point(6, 21)
        Me.radHeight.Name = "radHeight"
        Me.radHeight.Size = New System.Drawing.Size(61, 19)
        Me.radHeight.TabIndex = 63
        Me.radHeight.TabStop = True
        Me.radHeight.Text = "Height"
        Me.radHeight.UseVisualStyleBackColor = True
        '
        'btEndTTC
        '
        Me.btEndTTC.BackColor = System.Drawing.SystemColors.Control
        Me.btEndTTC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btEndTTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.btEndTTC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEndTTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btEndTTC.Location = New System.Drawing.Point(512, 177)
        Me.btEndTTC.Name = "btEndTTC"
        Me.btEndTTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btEndTTC.Size = New System.Drawing.Size(119, 37)
        Me.btEndTTC.TabIndex = 62
        Me.btEndTTC.Text = "Thoát"
        Me.btEndTTC.UseVisualStyleBackColor = False
        '
        'CmdBientapTTC
        '
        Me.CmdBientapTTC.BackColor = System.Drawing.SystemColors.Control
        Me.CmdBientapTTC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdBientapTTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdBientapTTC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdBientapTTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdBientapTTC.Location = New System.Drawing.Point(387, 177)
        Me.CmdBientapTTC.Name = "CmdBientapTTC"
        Me.CmdBientapTTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdBientapTTC.Size = New System.Drawing.Size(119, 37)
        Me.CmdBientapTTC.TabIndex = 61
        Me.CmdBientapTTC.Text = "Biên tập TTC"
        Me.CmdBientapTTC.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(7, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(611, 16)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "Tìm tệp kết quả bình sai GPS trên TTC. Nhấn menu Adjust/3D-Adjustment...Chọn Nati" &
    "onal Biased *.htm"
        '
        'bt3DAdjustmentTTC
        '
        Me.bt3DAdjustmentTTC.BackColor = System.Drawing.SystemColors.Control
        Me.bt3DAdjustmentTTC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.bt3DAdjustmentTTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.bt3DAdjustmentTTC.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt3DAdjustmentTTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bt3DAdjustmentTTC.Image = CType(resources.GetObject("bt3DAdjustmentTTC.Image"), System.Drawing.Image)
        Me.bt3DAdjustmentTTC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bt3DAdjustmentTTC.Location = New System.Drawing.Point(615, 102)
        Me.bt3DAdjustmentTTC.Name = "bt3DAdjustmentTTC"
        Me.bt3DAdjustmentTTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bt3DAdjustmentTTC.Size = New System.Drawing.Size(45, 25)
        Me.bt3DAdjustmentTTC.TabIndex = 59
        Me.bt3DAdjustmentTTC.Text = "  ..."
        Me.bt3DAdjustmentTTC.UseVisualStyleBackColor = False
        '
        'txtPath3DAdjustmentTTC
        '
        Me.txtPath3DAdjustmentTTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPath3DAdjustmentTTC.Location = New System.Drawing.Point(7, 107)
        Me.txtPath3DAdjustmentTTC.Name = "txtPath3DAdjustmentTTC"
        Me.txtPath3DAdjustmentTTC.Size = New System.Drawing.Size(602, 21)
        Me.txtPath3DAdjustmentTTC.TabIndex = 58
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(7, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(547, 16)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Tìm tệp kết quả giải cạnh. Nhấn menu Project/Reports...Chọn Standard Project Repo" &
    "rt *.htm"
        '
        'btVectorProcessTTC
        '
        Me.btVectorProcessTTC.BackColor = System.Drawing.SystemColors.Control
        Me.btVectorProcessTTC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btVectorProcessTTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.btVectorProcessTTC.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btVectorProcessTTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btVectorProcessTTC.Image = CType(resources.GetObject("btVectorProcessTTC.Image"), System.Drawing.Image)
        Me.btVectorProcessTTC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btVectorProcessTTC.Location = New System.Drawing.Point(615, 57)
        Me.btVectorProcessTTC.Name = "btVectorProcessTTC"
        Me.btVectorProcessTTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btVectorProcessTTC.Size = New System.Drawing.Size(45, 25)
        Me.btVectorProcessTTC.TabIndex = 56
        Me.btVectorProcessTTC.Text = "  ..."
        Me.btVectorProcessTTC.UseVisualStyleBackColor = False
        '
        'txtPathVectorProcessTTC
        '
        Me.txtPathVectorProcessTTC.AcceptsTab = True
        Me.txtPathVectorProcessTTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathVectorProcessTTC.Location = New System.Drawing.Point(7, 59)
        Me.txtPathVectorProcessTTC.Name = "txtPathVectorProcessTTC"
        Me.txtPathVectorProcessTTC.Size = New System.Drawing.Size(602, 21)
        Me.txtPathVectorProcessTTC.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btPathReportTBC)
        Me.TabPage2.Controls.Add(Me.txtPathReportTBC)
        Me.TabPage2.Controls.Add(Me.btAdjustmentTBC)
        Me.TabPage2.Controls.Add(Me.txtPathAdjustmentTBC)
        Me.TabPage2.Controls.Add(Me.cboPatternTBC)
        Me.TabPage2.Controls.Add(Me.FileListBoxTBC)
        Me.TabPage2.Controls.Add(Me.Dir1TBC)
        Me.TabPage2.Controls.Add(Me.DriTBC)
        Me.TabPage2.Controls.Add(Me.PictureBox1)
        Me.TabPage2.Controls.Add(Me.btEndTBC)
        Me.TabPage2.Controls.Add(Me.CmdBientapTBC)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(671, 225)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Biên tập TBC (Trimble)"
        Me.TabPage2.ToolTipText = "Biên tập kết quả bình sai phần mềm TBC (Trimble Business Center)"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btPathReportTBC
        '
        Me.btPathReportTBC.BackColor = System.Drawing.SystemColors.Control
        Me.btPathReportTBC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btPathReportTBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.btPathReportTBC.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPathReportTBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btPathReportTBC.Image = CType(resources.GetObject("btPathReportTBC.Image"), System.Drawing.Image)
        Me.btPathReportTBC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPathReportTBC.Location = New System.Drawing.Point(612, 33)
        Me.btPathReportTBC.Name = "btPathReportTBC"
        Me.btPathReportTBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btPathReportTBC.Size = New System.Drawing.Size(45, 25)
        Me.btPathReportTBC.TabIndex = 90
        Me.btPathReportTBC.Text = "  ..."
        Me.btPathReportTBC.UseVisualStyleBackColor = False
        '
        'txtPathReportTBC
        '
        Me.txtPathReportTBC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathReportTBC.Location = New System.Drawing.Point(5, 37)
        Me.txtPathReportTBC.Name = "txtPathReportTBC"
        Me.txtPathReportTBC.Size = New System.Drawing.Size(602, 21)
        Me.txtPathReportTBC.TabIndex = 89
        Me.txtPathReportTBC.Text = "Đường dẫn tệp tin kết quả biên tập 7 bảng"
        '
        'btAdjustmentTBC
        '
        Me.btAdjustmentTBC.BackColor = System.Drawing.SystemColors.Control
        Me.btAdjustmentTBC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btAdjustmentTBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.btAdjustmentTBC.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAdjustmentTBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btAdjustmentTBC.Image = CType(resources.GetObject("btAdjustmentTBC.Image"), System.Drawing.Image)
        Me.btAdjustmentTBC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAdjustmentTBC.Location = New System.Drawing.Point(613, 4)
        Me.btAdjustmentTBC.Name = "btAdjustmentTBC"
        Me.btAdjustmentTBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btAdjustmentTBC.Size = New System.Drawing.Size(45, 25)
        Me.btAdjustmentTBC.TabIndex = 88
        Me.btAdjustmentTBC.Text = "  ..."
        Me.btAdjustmentTBC.UseVisualStyleBackColor = False
        '
        'txtPathAdjustmentTBC
        '
        Me.txtPathAdjustmentTBC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathAdjustmentTBC.Location = New System.Drawing.Point(5, 4)
        Me.txtPathAdjustmentTBC.Name = "txtPathAdjustmentTBC"
        Me.txtPathAdjustmentTBC.Size = New System.Drawing.Size(602, 21)
        Me.txtPathAdjustmentTBC.TabIndex = 87
        Me.txtPathAdjustmentTBC.Text = "Tìm tệp kết quả bình sai GPS trên TBC. Hoặc chọn tệp bất kỳ trong thư mục chứa tệ" &
    "p (*.html)"
        Me.ToolTip1.SetToolTip(Me.txtPathAdjustmentTBC, "Chọn một trong các tệp *.html có trong thư mục chứa tệp kết quả bình sai")
        '
        'cboPatternTBC
        '
        Me.cboPatternTBC.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPatternTBC.FormattingEnabled = True
        Me.cboPatternTBC.Items.AddRange(New Object() {"*.html", "*.*"})
        Me.cboPatternTBC.Location = New System.Drawing.Point(191, 63)
        Me.cboPatternTBC.Name = "cboPatternTBC"
        Me.cboPatternTBC.Size = New System.Drawing.Size(180, 24)
        Me.cboPatternTBC.TabIndex = 86
        Me.cboPatternTBC.TabStop = False
        Me.cboPatternTBC.Text = "*.html"
        '
        'FileListBoxTBC
        '
        Me.FileListBoxTBC.BackColor = System.Drawing.SystemColors.Window
        Me.FileListBoxTBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileListBoxTBC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileListBoxTBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileListBoxTBC.FormattingEnabled = True
        Me.FileListBoxTBC.Location = New System.Drawing.Point(191, 93)
        Me.FileListBoxTBC.Name = "FileListBoxTBC"
        Me.FileListBoxTBC.Pattern = "*.*"
        Me.FileListBoxTBC.Size = New System.Drawing.Size(180, 124)
        Me.FileListBoxTBC.TabIndex = 85
        '
        'Dir1TBC
        '
        Me.Dir1TBC.BackColor = System.Drawing.SystemColors.Window
        Me.Dir1TBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.Dir1TBC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dir1TBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Dir1TBC.FormattingEnabled = True
        Me.Dir1TBC.IntegralHeight = False
        Me.Dir1TBC.Location = New System.Drawing.Point(5, 93)
        Me.Dir1TBC.Name = "Dir1TBC"
        Me.Dir1TBC.Size = New System.Drawing.Size(180, 124)
        Me.Dir1TBC.TabIndex = 84
        '
        'DriTBC
        '
        Me.DriTBC.BackColor = System.Drawing.SystemColors.Window
        Me.DriTBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.DriTBC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DriTBC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DriTBC.FormattingEnabled = True
        Me.DriTBC.Location = New System.Drawing.Point(5, 65)
        Me.DriTBC.Name = "DriTBC"
        Me.DriTBC.Size = New System.Drawing.Size(180, 22)
        Me.DriTBC.TabIndex = 83
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(381, 177)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(39, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 75
        Me.PictureBox1.TabStop = False
        '
        'btEndTBC
        '
        Me.btEndTBC.BackColor = System.Drawing.SystemColors.Control
        Me.btEndTBC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btEndTBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.btEndTBC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEndTBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btEndTBC.Location = New System.Drawing.Point(547, 177)
        Me.btEndTBC.Name = "btEndTBC"
        Me.btEndTBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btEndTBC.Size = New System.Drawing.Size(119, 37)
        Me.btEndTBC.TabIndex = 73
        Me.btEndTBC.Text = "Thoát"
        Me.btEndTBC.UseVisualStyleBackColor = False
        '
        'CmdBientapTBC
        '
        Me.CmdBientapTBC.BackColor = System.Drawing.SystemColors.Control
        Me.CmdBientapTBC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CmdBientapTBC.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdBientapTBC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdBientapTBC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdBientapTBC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdBientapTBC.Location = New System.Drawing.Point(422, 177)
        Me.CmdBientapTBC.Name = "CmdBientapTBC"
        Me.CmdBientapTBC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdBientapTBC.Size = New System.Drawing.Size(119, 37)
        Me.CmdBientapTBC.TabIndex = 72
        Me.CmdBientapTBC.Text = "Biên tập TBC"
        Me.CmdBientapTBC.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btPathReportCompass)
        Me.TabPage3.Controls.Add(Me.txtPathReportCompass)
        Me.TabPage3.Controls.Add(Me.btAdjustmentCompass)
        Me.TabPage3.Controls.Add(Me.txtPathAdjustmentCompass)
        Me.TabPage3.Controls.Add(Me.PictureBox4)
        Me.TabPage3.Controls.Add(Me.btEndCompass)
        Me.TabPage3.Controls.Add(Me.CmdBientapCompass)
        Me.TabPage3.Controls.Add(Me.cboPatternCompass)
        Me.TabPage3.Controls.Add(Me.FileListBoxCompass)
        Me.TabPage3.Controls.Add(Me.Dir1Compass)
        Me.TabPage3.Controls.Add(Me.DriCompass)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(671, 225)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Biên tập Compass (Huace)"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btPathReportCompass
        '
        Me.btPathReportCompass.BackColor = System.Drawing.SystemColors.Control
        Me.btPathReportCompass.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btPathReportCompass.Cursor = System.Windows.Forms.Cursors.Default
        Me.btPathReportCompass.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPathReportCompass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btPathReportCompass.Image = CType(resources.GetObject("btPathReportCompass.Image"), System.Drawing.Image)
        Me.btPathReportCompass.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPathReportCompass.Location = New System.Drawing.Point(612, 33)
        Me.btPathReportCompass.Name = "btPathReportCompass"
        Me.btPathReportCompass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btPathReportCompass.Size = New System.Drawing.Size(45, 25)
        Me.btPathReportCompass.TabIndex = 82
        Me.btPathReportCompass.Text = "  ..."
        Me.btPathReportCompass.UseVisualStyleBackColor = False
        '
        'txtPathReportCompass
        '
        Me.txtPathReportCompass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathReportCompass.Location = New System.Drawing.Point(5, 37)
        Me.txtPathReportCompass.Name = "txtPathReportCompass"
        Me.txtPathReportCompass.Size = New System.Drawing.Size(602, 21)
        Me.txtPathReportCompass.TabIndex = 81
        Me.txtPathReportCompass.Text = "Đường dẫn tệp tin kết quả biên tập 7 bảng"
        '
        'btAdjustmentCompass
        '
        Me.btAdjustmentCompass.BackColor = System.Drawing.SystemColors.Control
        Me.btAdjustmentCompass.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btAdjustmentCompass.Cursor = System.Windows.Forms.Cursors.Default
        Me.btAdjustmentCompass.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAdjustmentCompass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btAdjustmentCompass.Image = CType(resources.GetObject("btAdjustmentCompass.Image"), System.Drawing.Image)
        Me.btAdjustmentCompass.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAdjustmentCompass.Location = New System.Drawing.Point(613, 4)
        Me.btAdjustmentCompass.Name = "btAdjustmentCompass"
        Me.btAdjustmentCompass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btAdjustmentCompass.Size = New System.Drawing.Size(45, 25)
        Me.btAdjustmentCompass.TabIndex = 80
        Me.btAdjustmentCompass.Text = "  ..."
        Me.btAdjustmentCompass.UseVisualStyleBackColor = False
        '
        'txtPathAdjustmentCompass
        '
        Me.txtPathAdjustmentCompass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathAdjustmentCompass.Location = New System.Drawing.Point(5, 4)
        Me.txtPathAdjustmentCompass.Name = "txtPathAdjustmentCompass"
        Me.txtPathAdjustmentCompass.Size = New System.Drawing.Size(602, 21)
        Me.txtPathAdjustmentCompass.TabIndex = 79
        Me.txtPathAdjustmentCompass.Text = "Tìm tệp kết quả bình sai GPS trên Compass. Nhấn menu Result-Report (hoặc nhấn F10" &
    ") *.html"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(382, 177)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(39, 37)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 78
        Me.PictureBox4.TabStop = False
        '
        'btEndCompass
        '
        Me.btEndCompass.BackColor = System.Drawing.SystemColors.Control
        Me.btEndCompass.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btEndCompass.Cursor = System.Windows.Forms.Cursors.Default
        Me.btEndCompass.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEndCompass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btEndCompass.Location = New System.Drawing.Point(548, 177)
        Me.btEndCompass.Name = "btEndCompass"
        Me.btEndCompass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btEndCompass.Size = New System.Drawing.Size(119, 37)
        Me.btEndCompass.TabIndex = 77
        Me.btEndCompass.Text = "Thoát"
        Me.btEndCompass.UseVisualStyleBackColor = False
        '
        'CmdBientapCompass
        '
        Me.CmdBientapCompass.BackColor = System.Drawing.SystemColors.Control
        Me.CmdBientapCompass.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.CmdBientapCompass.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdBientapCompass.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdBientapCompass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdBientapCompass.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdBientapCompass.Location = New System.Drawing.Point(423, 177)
        Me.CmdBientapCompass.Name = "CmdBientapCompass"
        Me.CmdBientapCompass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdBientapCompass.Size = New System.Drawing.Size(119, 37)
        Me.CmdBientapCompass.TabIndex = 76
        Me.CmdBientapCompass.Text = "Biên tập Compass"
        Me.CmdBientapCompass.UseVisualStyleBackColor = False
        '
        'cboPatternCompass
        '
        Me.cboPatternCompass.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPatternCompass.FormattingEnabled = True
        Me.cboPatternCompass.Items.AddRange(New Object() {"*.isb", "*.*"})
        Me.cboPatternCompass.Location = New System.Drawing.Point(191, 63)
        Me.cboPatternCompass.Name = "cboPatternCompass"
        Me.cboPatternCompass.Size = New System.Drawing.Size(180, 24)
        Me.cboPatternCompass.TabIndex = 6
        Me.cboPatternCompass.TabStop = False
        Me.cboPatternCompass.Text = "*.isb"
        '
        'FileListBoxCompass
        '
        Me.FileListBoxCompass.BackColor = System.Drawing.SystemColors.Window
        Me.FileListBoxCompass.Cursor = System.Windows.Forms.Cursors.Default
        Me.FileListBoxCompass.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileListBoxCompass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FileListBoxCompass.FormattingEnabled = True
        Me.FileListBoxCompass.Location = New System.Drawing.Point(191, 93)
        Me.FileListBoxCompass.Name = "FileListBoxCompass"
        Me.FileListBoxCompass.Pattern = "*.*"
        Me.FileListBoxCompass.Size = New System.Drawing.Size(180, 124)
        Me.FileListBoxCompass.TabIndex = 5
        '
        'Dir1Compass
        '
        Me.Dir1Compass.BackColor = System.Drawing.SystemColors.Window
        Me.Dir1Compass.Cursor = System.Windows.Forms.Cursors.Default
        Me.Dir1Compass.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dir1Compass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Dir1Compass.FormattingEnabled = True
        Me.Dir1Compass.IntegralHeight = False
        Me.Dir1Compass.Location = New System.Drawing.Point(5, 93)
        Me.Dir1Compass.Name = "Dir1Compass"
        Me.Dir1Compass.Size = New System.Drawing.Size(180, 124)
        Me.Dir1Compass.TabIndex = 4
        '
        'DriCompass
        '
        Me.DriCompass.BackColor = System.Drawing.SystemColors.Window
        Me.DriCompass.Cursor = System.Windows.Forms.Cursors.Default
        Me.DriCompass.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DriCompass.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DriCompass.FormattingEnabled = True
        Me.DriCompass.Location = New System.Drawing.Point(5, 65)
        Me.DriCompass.Name = "DriCompass"
        Me.DriCompass.Size = New System.Drawing.Size(180, 22)
        Me.DriCompass.TabIndex = 3
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.btPathReportGPSPro)
        Me.TabPage4.Controls.Add(Me.txtPathReportGPSPro)
        Me.TabPage4.Controls.Add(Me.PictureBox3)
        Me.TabPage4.Controls.Add(Me.btEndGPSPro)
        Me.TabPage4.Controls.Add(Me.CmdBientapGPSPro)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.btReadGPSPro)
        Me.TabPage4.Controls.Add(Me.txtPathReadGPSPro)
        Me.TabPage4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(671, 225)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Biên tập GPSPro (South)"
        Me.TabPage4.ToolTipText = "Biên tập kết quả bình sai phần mềm GPSPro của hãng South"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'btPathReportGPSPro
        '
        Me.btPathReportGPSPro.BackColor = System.Drawing.SystemColors.Control
        Me.btPathReportGPSPro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btPathReportGPSPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.btPathReportGPSPro.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPathReportGPSPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btPathReportGPSPro.Image = CType(resources.GetObject("btPathReportGPSPro.Image"), System.Drawing.Image)
        Me.btPathReportGPSPro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPathReportGPSPro.Location = New System.Drawing.Point(616, 100)
        Me.btPathReportGPSPro.Name = "btPathReportGPSPro"
        Me.btPathReportGPSPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btPathReportGPSPro.Size = New System.Drawing.Size(45, 25)
        Me.btPathReportGPSPro.TabIndex = 80
        Me.btPathReportGPSPro.Text = "  ..."
        Me.btPathReportGPSPro.UseVisualStyleBackColor = False
        '
        'txtPathReportGPSPro
        '
        Me.txtPathReportGPSPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathReportGPSPro.Location = New System.Drawing.Point(9, 104)
        Me.txtPathReportGPSPro.Name = "txtPathReportGPSPro"
        Me.txtPathReportGPSPro.Size = New System.Drawing.Size(602, 21)
        Me.txtPathReportGPSPro.TabIndex = 79
        Me.txtPathReportGPSPro.Text = "Đường dẫn tệp tin kết quả biên tập 7 bảng"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(346, 177)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(39, 37)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 76
        Me.PictureBox3.TabStop = False
        '
        'btEndGPSPro
        '
        Me.btEndGPSPro.BackColor = System.Drawing.SystemColors.Control
        Me.btEndGPSPro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btEndGPSPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.btEndGPSPro.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEndGPSPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btEndGPSPro.Location = New System.Drawing.Point(512, 177)
        Me.btEndGPSPro.Name = "btEndGPSPro"
        Me.btEndGPSPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btEndGPSPro.Size = New System.Drawing.Size(119, 37)
        Me.btEndGPSPro.TabIndex = 67
        Me.btEndGPSPro.Text = "Thoát"
        Me.btEndGPSPro.UseVisualStyleBackColor = False
        '
        'CmdBientapGPSPro
        '
        Me.CmdBientapGPSPro.BackColor = System.Drawing.SystemColors.Control
        Me.CmdBientapGPSPro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CmdBientapGPSPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdBientapGPSPro.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdBientapGPSPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdBientapGPSPro.Location = New System.Drawing.Point(387, 177)
        Me.CmdBientapGPSPro.Name = "CmdBientapGPSPro"
        Me.CmdBientapGPSPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdBientapGPSPro.Size = New System.Drawing.Size(119, 37)
        Me.CmdBientapGPSPro.TabIndex = 66
        Me.CmdBientapGPSPro.Text = "Biên tập GPSPro"
        Me.CmdBientapGPSPro.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(7, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(530, 16)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Tìm tệp kết quả bình sai GPS trên GPSPro. Nhấn menu Report/Result Report Output(*." &
    "txt)"
        '
        'btReadGPSPro
        '
        Me.btReadGPSPro.BackColor = System.Drawing.SystemColors.Control
        Me.btReadGPSPro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btReadGPSPro.Cursor = System.Windows.Forms.Cursors.Default
        Me.btReadGPSPro.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReadGPSPro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btReadGPSPro.Image = CType(resources.GetObject("btReadGPSPro.Image"), System.Drawing.Image)
        Me.btReadGPSPro.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btReadGPSPro.Location = New System.Drawing.Point(615, 57)
        Me.btReadGPSPro.Name = "btReadGPSPro"
        Me.btReadGPSPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btReadGPSPro.Size = New System.Drawing.Size(45, 25)
        Me.btReadGPSPro.TabIndex = 64
        Me.btReadGPSPro.Text = "  ..."
        Me.btReadGPSPro.UseVisualStyleBackColor = False
        '
        'txtPathReadGPSPro
        '
        Me.txtPathReadGPSPro.AcceptsTab = True
        Me.txtPathReadGPSPro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathReadGPSPro.Location = New System.Drawing.Point(7, 59)
        Me.txtPathReadGPSPro.Name = "txtPathReadGPSPro"
        Me.txtPathReadGPSPro.Size = New System.Drawing.Size(602, 21)
        Me.txtPathReadGPSPro.TabIndex = 63
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 268)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(686, 16)
        Me.ProgressBar1.TabIndex = 4
        Me.ProgressBar1.Visible = False
        '
        'File1
        '
        Me.File1.BackColor = System.Drawing.SystemColors.Window
        Me.File1.Cursor = System.Windows.Forms.Cursors.Default
        Me.File1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.File1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.File1.FormattingEnabled = True
        Me.File1.Location = New System.Drawing.Point(411, 32)
        Me.File1.Name = "File1"
        Me.File1.Pattern = "*.*"
        Me.File1.Size = New System.Drawing.Size(180, 184)
        Me.File1.TabIndex = 65
        '
        'frmBientapGPS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(686, 284)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.File1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBientapGPS"
        Me.Text = "Biên tập kết quả bình sai GPS"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
