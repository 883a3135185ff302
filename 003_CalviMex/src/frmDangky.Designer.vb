<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDangky
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents lbVersion As System.Windows.Forms.Label
    Public WithEvents _Image2_6 As System.Windows.Forms.PictureBox
    Public WithEvents _Image2_5 As System.Windows.Forms.PictureBox
    Public WithEvents _Image2_4 As System.Windows.Forms.PictureBox
    Public WithEvents _Image2_3 As System.Windows.Forms.PictureBox
    Public WithEvents _Image2_2 As System.Windows.Forms.PictureBox
    Public WithEvents _Image2_1 As System.Windows.Forms.PictureBox
    Public WithEvents _Image2_0 As System.Windows.Forms.PictureBox
    Public WithEvents Shape1 As System.Windows.Forms.Label
    Public WithEvents lblCopyright As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblDisclaimer As System.Windows.Forms.Label
    Public WithEvents lblSubComponent As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents Image2 As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDangky))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbVersion = New System.Windows.Forms.Label()
        Me._Image2_6 = New System.Windows.Forms.PictureBox()
        Me._Image2_5 = New System.Windows.Forms.PictureBox()
        Me._Image2_4 = New System.Windows.Forms.PictureBox()
        Me._Image2_3 = New System.Windows.Forms.PictureBox()
        Me._Image2_2 = New System.Windows.Forms.PictureBox()
        Me._Image2_1 = New System.Windows.Forms.PictureBox()
        Me._Image2_0 = New System.Windows.Forms.PictureBox()
        Me.Shape1 = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDisclaimer = New System.Windows.Forms.Label()
        Me.lblSubComponent = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.Image2 = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LinkHome = New System.Windows.Forms.LinkLabel()
        Me.LinkMail = New System.Windows.Forms.LinkLabel()
        Me.txtSerialInput = New System.Windows.Forms.TextBox()
        Me.txtSerialPC = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdBoqua = New System.Windows.Forms.Button()
        Me.cmdDangky = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.picAuthor = New System.Windows.Forms.PictureBox()
        CType(Me._Image2_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image2_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image2_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image2_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAuthor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Location = New System.Drawing.Point(133, 105)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(262, 12)
        Me.lblVersion.TabIndex = 8
        Me.lblVersion.Text = "Address  :  12 Example Street - Hà Nội"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(133, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(262, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Author    :  Phạm Thanh Bình"
        '
        'lbVersion
        '
        Me.lbVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lbVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbVersion.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVersion.ForeColor = System.Drawing.Color.Red
        Me.lbVersion.Location = New System.Drawing.Point(303, 36)
        Me.lbVersion.Name = "lbVersion"
        Me.lbVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbVersion.Size = New System.Drawing.Size(99, 16)
        Me.lbVersion.TabIndex = 13
        Me.lbVersion.Text = "Version :"
        '
        '_Image2_6
        '
        Me._Image2_6.BackColor = System.Drawing.SystemColors.Control
        Me._Image2_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image2_6.Image = CType(resources.GetObject("_Image2_6.Image"), System.Drawing.Image)
        Me.Image2.SetIndex(Me._Image2_6, CType(6, Short))
        Me._Image2_6.Location = New System.Drawing.Point(36, 152)
        Me._Image2_6.Name = "_Image2_6"
        Me._Image2_6.Size = New System.Drawing.Size(28, 26)
        Me._Image2_6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Image2_6.TabIndex = 15
        Me._Image2_6.TabStop = False
        Me._Image2_6.Visible = False
        '
        '_Image2_5
        '
        Me._Image2_5.BackColor = System.Drawing.SystemColors.Control
        Me._Image2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image2_5.Image = CType(resources.GetObject("_Image2_5.Image"), System.Drawing.Image)
        Me.Image2.SetIndex(Me._Image2_5, CType(5, Short))
        Me._Image2_5.Location = New System.Drawing.Point(65, 137)
        Me._Image2_5.Name = "_Image2_5"
        Me._Image2_5.Size = New System.Drawing.Size(28, 26)
        Me._Image2_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Image2_5.TabIndex = 16
        Me._Image2_5.TabStop = False
        Me._Image2_5.Visible = False
        '
        '_Image2_4
        '
        Me._Image2_4.BackColor = System.Drawing.SystemColors.Control
        Me._Image2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image2_4.Image = CType(resources.GetObject("_Image2_4.Image"), System.Drawing.Image)
        Me.Image2.SetIndex(Me._Image2_4, CType(4, Short))
        Me._Image2_4.Location = New System.Drawing.Point(74, 110)
        Me._Image2_4.Name = "_Image2_4"
        Me._Image2_4.Size = New System.Drawing.Size(28, 26)
        Me._Image2_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Image2_4.TabIndex = 17
        Me._Image2_4.TabStop = False
        Me._Image2_4.Visible = False
        '
        '_Image2_3
        '
        Me._Image2_3.BackColor = System.Drawing.SystemColors.Control
        Me._Image2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image2_3.Image = CType(resources.GetObject("_Image2_3.Image"), System.Drawing.Image)
        Me.Image2.SetIndex(Me._Image2_3, CType(3, Short))
        Me._Image2_3.Location = New System.Drawing.Point(65, 84)
        Me._Image2_3.Name = "_Image2_3"
        Me._Image2_3.Size = New System.Drawing.Size(28, 26)
        Me._Image2_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Image2_3.TabIndex = 18
        Me._Image2_3.TabStop = False
        Me._Image2_3.Visible = False
        '
        '_Image2_2
        '
        Me._Image2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Image2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image2_2.Image = CType(resources.GetObject("_Image2_2.Image"), System.Drawing.Image)
        Me.Image2.SetIndex(Me._Image2_2, CType(2, Short))
        Me._Image2_2.Location = New System.Drawing.Point(44, 54)
        Me._Image2_2.Name = "_Image2_2"
        Me._Image2_2.Size = New System.Drawing.Size(28, 26)
        Me._Image2_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Image2_2.TabIndex = 19
        Me._Image2_2.TabStop = False
        Me._Image2_2.Visible = False
        '
        '_Image2_1
        '
        Me._Image2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Image2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image2_1.Image = CType(resources.GetObject("_Image2_1.Image"), System.Drawing.Image)
        Me.Image2.SetIndex(Me._Image2_1, CType(1, Short))
        Me._Image2_1.Location = New System.Drawing.Point(36, 25)
        Me._Image2_1.Name = "_Image2_1"
        Me._Image2_1.Size = New System.Drawing.Size(28, 26)
        Me._Image2_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Image2_1.TabIndex = 20
        Me._Image2_1.TabStop = False
        Me._Image2_1.Visible = False
        '
        '_Image2_0
        '
        Me._Image2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Image2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image2_0.Image = CType(resources.GetObject("_Image2_0.Image"), System.Drawing.Image)
        Me.Image2.SetIndex(Me._Image2_0, CType(0, Short))
        Me._Image2_0.Location = New System.Drawing.Point(19, 85)
        Me._Image2_0.Name = "_Image2_0"
        Me._Image2_0.Size = New System.Drawing.Size(48, 48)
        Me._Image2_0.TabIndex = 21
        Me._Image2_0.TabStop = False
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.SystemColors.Control
        Me.Shape1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1.Location = New System.Drawing.Point(8, 9)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(408, 425)
        Me.Shape1.TabIndex = 22
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.ForeColor = System.Drawing.Color.Black
        Me.lblCopyright.Location = New System.Drawing.Point(129, 52)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyright.Size = New System.Drawing.Size(235, 14)
        Me.lblCopyright.TabIndex = 5
        Me.lblCopyright.Text = "Copyright (C)  2005  by Pham Thanh Binh"
        Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(135, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(247, 14)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Mobile    :  0900.000.000       Phone 04.00.000.000"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(135, 166)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Website :"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(135, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(57, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Email      :"
        '
        'lblDisclaimer
        '
        Me.lblDisclaimer.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisclaimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisclaimer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisclaimer.ForeColor = System.Drawing.Color.Black
        Me.lblDisclaimer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDisclaimer.Location = New System.Drawing.Point(16, 198)
        Me.lblDisclaimer.Name = "lblDisclaimer"
        Me.lblDisclaimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisclaimer.Size = New System.Drawing.Size(283, 104)
        Me.lblDisclaimer.TabIndex = 9
        Me.lblDisclaimer.Text = resources.GetString("lblDisclaimer.Text")
        '
        'lblSubComponent
        '
        Me.lblSubComponent.BackColor = System.Drawing.SystemColors.Control
        Me.lblSubComponent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubComponent.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubComponent.ForeColor = System.Drawing.Color.Red
        Me.lblSubComponent.Location = New System.Drawing.Point(143, 35)
        Me.lblSubComponent.Name = "lblSubComponent"
        Me.lblSubComponent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubComponent.Size = New System.Drawing.Size(164, 16)
        Me.lblSubComponent.TabIndex = 4
        Me.lblSubComponent.Text = "Survey Data Processing"
        Me.lblSubComponent.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle.Location = New System.Drawing.Point(129, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(273, 17)
        Me.lblTitle.TabIndex = 7
        Me.lblTitle.Text = "BẢN QUYỀN PHẦN MỀM CALVIMEX"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDescription.Location = New System.Drawing.Point(118, 69)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(287, 121)
        Me.lblDescription.TabIndex = 6
        Me.lblDescription.Text = "Để có thông tin chi tiết xin liên hệ"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(98, 172)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'LinkHome
        '
        Me.LinkHome.AutoSize = True
        Me.LinkHome.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkHome.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkHome.Location = New System.Drawing.Point(190, 166)
        Me.LinkHome.Name = "LinkHome"
        Me.LinkHome.Size = New System.Drawing.Size(158, 14)
        Me.LinkHome.TabIndex = 24
        Me.LinkHome.TabStop = True
        Me.LinkHome.Text = "http://surveysoft.example"
        '
        'LinkMail
        '
        Me.LinkMail.AutoSize = True
        Me.LinkMail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkMail.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkMail.Location = New System.Drawing.Point(192, 146)
        Me.LinkMail.Name = "LinkMail"
        Me.LinkMail.Size = New System.Drawing.Size(135, 14)
        Me.LinkMail.TabIndex = 25
        Me.LinkMail.TabStop = True
        Me.LinkMail.Text = "author@surveysoft.example"
        '
        'txtSerialInput
        '
        Me.txtSerialInput.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialInput.Location = New System.Drawing.Point(93, 368)
        Me.txtSerialInput.Name = "txtSerialInput"
        Me.txtSerialInput.Size = New System.Drawing.Size(309, 21)
        Me.txtSerialInput.TabIndex = 31
        '
        'txtSerialPC
        '
        Me.txtSerialPC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSerialPC.Location = New System.Drawing.Point(93, 338)
        Me.txtSerialPC.Name = "txtSerialPC"
        Me.txtSerialPC.Size = New System.Drawing.Size(309, 21)
        Me.txtSerialPC.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(15, 374)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 15)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Mã nhận     :"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 342)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 15)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Mã đăng ký:"
        '
        'cmdBoqua
        '
        Me.cmdBoqua.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBoqua.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBoqua.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBoqua.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBoqua.Location = New System.Drawing.Point(255, 398)
        Me.cmdBoqua.Name = "cmdBoqua"
        Me.cmdBoqua.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBoqua.Size = New System.Drawing.Size(81, 25)
        Me.cmdBoqua.TabIndex = 27
        Me.cmdBoqua.Text = "Bỏ qua"
        Me.cmdBoqua.UseVisualStyleBackColor = False
        '
        'cmdDangky
        '
        Me.cmdDangky.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDangky.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDangky.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDangky.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDangky.Location = New System.Drawing.Point(112, 398)
        Me.cmdDangky.Name = "cmdDangky"
        Me.cmdDangky.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDangky.Size = New System.Drawing.Size(94, 25)
        Me.cmdDangky.TabIndex = 26
        Me.cmdDangky.Text = "Đăng ký"
        Me.cmdDangky.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(20, 313)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(362, 15)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Xin vui lòng gửi ""Mã đăng ký"" đến tác giả để đăng ký bản quyền"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picAuthor
        '
        Me.picAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.picAuthor.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAuthor.Image = CType(resources.GetObject("picAuthor.Image"), System.Drawing.Image)
        Me.picAuthor.Location = New System.Drawing.Point(321, 219)
        Me.picAuthor.Name = "picAuthor"
        Me.picAuthor.Size = New System.Drawing.Size(64, 63)
        Me.picAuthor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAuthor.TabIndex = 33
        Me.picAuthor.TabStop = False
        '
        'frmDangky
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(426, 444)
        Me.Controls.Add(Me.txtSerialInput)
        Me.Controls.Add(Me.txtSerialPC)
        Me.Controls.Add(Me.picAuthor)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdBoqua)
        Me.Controls.Add(Me.cmdDangky)
        Me.Controls.Add(Me.LinkMail)
        Me.Controls.Add(Me.LinkHome)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbVersion)
        Me.Controls.Add(Me._Image2_6)
        Me.Controls.Add(Me._Image2_5)
        Me.Controls.Add(Me._Image2_4)
        Me.Controls.Add(Me._Image2_3)
        Me.Controls.Add(Me._Image2_2)
        Me.Controls.Add(Me._Image2_1)
        Me.Controls.Add(Me._Image2_0)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDisclaimer)
        Me.Controls.Add(Me.lblSubComponent)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Shape1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDangky"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thông tin về bản quyền"
        Me.TopMost = True
        CType(Me._Image2_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image2_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image2_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image2_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image2_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAuthor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkHome As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkMail As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSerialInput As System.Windows.Forms.TextBox
    Friend WithEvents txtSerialPC As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cmdBoqua As System.Windows.Forms.Button
    Public WithEvents cmdDangky As System.Windows.Forms.Button
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents picAuthor As System.Windows.Forms.PictureBox
End Class
