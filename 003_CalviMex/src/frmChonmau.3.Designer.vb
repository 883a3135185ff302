Partial Class frmChonmau
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChonmau))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.M8 = New System.Windows.Forms.Label
        Me.M5 = New System.Windows.Forms.Label
        Me.M9 = New System.Windows.Forms.Label
        Me.M7 = New System.Windows.Forms.Label
        Me.M2 = New System.Windows.Forms.Label
        Me.M6 = New System.Windows.Forms.Label
        Me.M4 = New System.Windows.Forms.Label
        Me.M3 = New System.Windows.Forms.Label
        Me.M1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.M249 = New System.Windows.Forms.Label
        Me.M239 = New System.Windows.Forms.Label
        Me.M229 = New System.Windows.Forms.Label
        Me.M219 = New System.Windows.Forms.Label
        Me.M209 = New System.Windows.Forms.Label
        Me.M199 = New System.Windows.Forms.Label
        Me.M189 = New System.Windows.Forms.Label
        Me.M179 = New System.Windows.Forms.Label
        Me.M169 = New System.Windows.Forms.Label
        Me.M159 = New System.Windows.Forms.Label
        Me.M149 = New System.Windows.Forms.Label
        Me.M139 = New System.Windows.Forms.Label
        Me.M129 = New System.Windows.Forms.Label
        Me.M119 = New System.Windows.Forms.Label
        Me.M109 = New System.Windows.Forms.Label
        Me.M99 = New System.Windows.Forms.Label
        Me.M89 = New System.Windows.Forms.Label
        Me.M79 = New System.Windows.Forms.Label
        Me.M69 = New System.Windows.Forms.Label
        Me.M59 = New System.Windows.Forms.Label
        Me.M49 = New System.Windows.Forms.Label
        Me.M39 = New System.Windows.Forms.Label
        Me.M29 = New System.Windows.Forms.Label
        Me.M19 = New System.Windows.Forms.Label
        Me.M247 = New System.Windows.Forms.Label
        Me.M237 = New System.Windows.Forms.Label
        Me.M227 = New System.Windows.Forms.Label
        Me.M217 = New System.Windows.Forms.Label
        Me.M207 = New System.Windows.Forms.Label
        Me.M197 = New System.Windows.Forms.Label
        Me.M187 = New System.Windows.Forms.Label
        Me.M177 = New System.Windows.Forms.Label
        Me.M167 = New System.Windows.Forms.Label
        Me.M157 = New System.Windows.Forms.Label
        Me.M147 = New System.Windows.Forms.Label
        Me.M137 = New System.Windows.Forms.Label
        Me.M127 = New System.Windows.Forms.Label
        Me.M117 = New System.Windows.Forms.Label
        Me.M107 = New System.Windows.Forms.Label
        Me.M97 = New System.Windows.Forms.Label
        Me.M87 = New System.Windows.Forms.Label
        Me.M77 = New System.Windows.Forms.Label
        Me.M67 = New System.Windows.Forms.Label
        Me.M57 = New System.Windows.Forms.Label
        Me.M47 = New System.Windows.Forms.Label
        Me.M37 = New System.Windows.Forms.Label
        Me.M27 = New System.Windows.Forms.Label
        Me.M17 = New System.Windows.Forms.Label
        Me.M245 = New System.Windows.Forms.Label
        Me.M235 = New System.Windows.Forms.Label
        Me.M225 = New System.Windows.Forms.Label
        Me.M215 = New System.Windows.Forms.Label
        Me.M205 = New System.Windows.Forms.Label
        Me.M195 = New System.Windows.Forms.Label
        Me.M185 = New System.Windows.Forms.Label
        Me.M175 = New System.Windows.Forms.Label
        Me.M165 = New System.Windows.Forms.Label
        Me.M155 = New System.Windows.Forms.Label
        Me.M145 = New System.Windows.Forms.Label
        Me.M135 = New System.Windows.Forms.Label
        Me.M125 = New System.Windows.Forms.Label
        Me.M115 = New System.Windows.Forms.Label
        Me.M105 = New System.Windows.Forms.Label
        Me.M95 = New System.Windows.Forms.Label
        Me.M85 = New System.Windows.Forms.Label
        Me.M75 = New System.Windows.Forms.Label
        Me.M65 = New System.Windows.Forms.Label
        Me.M55 = New System.Windows.Forms.Label
        Me.M45 = New System.Windows.Forms.Label
        Me.M35 = New System.Windows.Forms.Label
        Me.M25 = New System.Windows.Forms.Label
        Me.M15 = New System.Windows.Forms.Label
        Me.M243 = New System.Windows.Forms.Label
        Me.M233 = New System.Windows.Forms.Label
        Me.M223 = New System.Windows.Forms.Label
        Me.M213 = New System.Windows.Forms.Label
        Me.M203 = New System.Windows.Forms.Label
        Me.M193 = New System.Windows.Forms.Label
        Me.M183 = New System.Windows.Forms.Label
        Me.M173 = New System.Windows.Forms.Label
        Me.M163 = New System.Windows.Forms.Label
        Me.M153 = New System.Windows.Forms.Label
        Me.M143 = New System.Windows.Forms.Label
        Me.M133 = New System.Windows.Forms.Label
        Me.M123 = New System.Windows.Forms.Label
        Me.M113 = New System.Windows.Forms.Label
        Me.M103 = New System.Windows.Forms.Label
        Me.M93 = New System.Windows.Forms.Label
        Me.M83 = New System.Windows.Forms.Label
        Me.M73 = New System.Windows.Forms.Label
        Me.M63 = New System.Windows.Forms.Label
        Me.M53 = New System.Windows.Forms.Label
        Me.M43 = New System.Windows.Forms.Label
        Me.M33 = New System.Windows.Forms.Label
        Me.M23 = New System.Windows.Forms.Label
        Me.M13 = New System.Windows.Forms.Label
        Me.M241 = New System.Windows.Forms.Label
        Me.M231 = New System.Windows.Forms.Label
        Me.M221 = New System.Windows.Forms.Label
        Me.M211 = New System.Windows.Forms.Label
        Me.M201 = New System.Windows.Forms.Label
        Me.M191 = New System.Windows.Forms.Label
        Me.M181 = New System.Windows.Forms.Label
        Me.M171 = New System.Windows.Forms.Label
        Me.M161 = New System.Windows.Forms.Label
        Me.M151 = New System.Windows.Forms.Label
        Me.M141 = New System.Windows.Forms.Label
        Me.M131 = New System.Windows.Forms.Label
        Me.M121 = New System.Windows.Forms.Label
        Me.M111 = New System.Windows.Forms.Label
        Me.M101 = New System.Windows.Forms.Label
        Me.M91 = New System.Windows.Forms.Label
        Me.M81 = New System.Windows.Forms.Label
        Me.M71 = New System.Windows.Forms.Label
        Me.M61 = New System.Windows.Forms.Label
        Me.M51 = New System.Windows.Forms.Label
        Me.M41 = New System.Windows.Forms.Label
        Me.M31 = New System.Windows.Forms.Label
        Me.M21 = New System.Windows.Forms.Label
        Me.M11 = New System.Windows.Forms.Label
        Me.M242 = New System.Windows.Forms.Label
        Me.M232 = New System.Windows.Forms.Label
        Me.M222 = New System.Windows.Forms.Label
        Me.M212 = New System.Windows.Forms.Label
        Me.M202 = New System.Windows.Forms.Label
        Me.M192 = New System.Windows.Forms.Label
        Me.M182 = New System.Windows.Forms.Label
        Me.M172 = New System.Windows.Forms.Label
        Me.M162 = New System.Windows.Forms.Label
        Me.M152 = New System.Windows.Forms.Label
        Me.M142 = New System.Windows.Forms.Label
        Me.M132 = New System.Windows.Forms.Label
        Me.M122 = New System.Windows.Forms.Label
        Me.M112 = New System.Windows.Forms.Label
        Me.M102 = New System.Windows.Forms.Label
        Me.M92 = New System.Windows.Forms.Label
        Me.M82 = New System.Windows.Forms.Label
        Me.M72 = New System.Windows.Forms.Label
        Me.M62 = New System.Windows.Forms.Label
        Me.M52 = New System.Windows.Forms.Label
        Me.M42 = New System.Windows.Forms.Label
        Me.M32 = New System.Windows.Forms.Label
        Me.M22 = New System.Windows.Forms.Label
        Me.M12 = New System.Windows.Forms.Label
        Me.M244 = New System.Windows.Forms.Label
        Me.M234 = New System.Windows.Forms.Label
        Me.M224 = New System.Windows.Forms.Label
        Me.M214 = New System.Windows.Forms.Label
        Me.M204 = New System.Windows.Forms.Label
        Me.M194 = New System.Windows.Forms.Label
        Me.M184 = New System.Windows.Forms.Label
        Me.M174 = New System.Windows.Forms.Label
        Me.M164 = New System.Windows.Forms.Label
        Me.M154 = New System.Windows.Forms.Label
        Me.M144 = New System.Windows.Forms.Label
        Me.M134 = New System.Windows.Forms.Label
        Me.M124 = New System.Windows.Forms.Label
        Me.M114 = New System.Windows.Forms.Label
        Me.M104 = New System.Windows.Forms.Label
        Me.M94 = New System.Windows.Forms.Label
        Me.M84 = New System.Windows.Forms.Label
        Me.M74 = New System.Windows.Forms.Label
        Me.M64 = New System.Windows.Forms.Label
        Me.M54 = New System.Windows.Forms.Label
        Me.M44 = New System.Windows.Forms.Label
        Me.M34 = New System.Windows.Forms.Label
        Me.M24 = New System.Windows.Forms.Label
        Me.M14 = New System.Windows.Forms.Label
        Me.M246 = New System.Windows.Forms.Label
        Me.M236 = New System.Windows.Forms.Label
        Me.M226 = New System.Windows.Forms.Label
        Me.M216 = New System.Windows.Forms.Label
        Me.M206 = New System.Windows.Forms.Label
        Me.M196 = New System.Windows.Forms.Label
        Me.M186 = New System.Windows.Forms.Label
        Me.M176 = New System.Windows.Forms.Label
        Me.M166 = New System.Windows.Forms.Label
        Me.M156 = New System.Windows.Forms.Label
        Me.M146 = New System.Windows.Forms.Label
        Me.M136 = New System.Windows.Forms.Label
        Me.M126 = New System.Windows.Forms.Label
        Me.M116 = New System.Windows.Forms.Label
        Me.M106 = New System.Windows.Forms.Label
        Me.M96 = New System.Windows.Forms.Label
        Me.M86 = New System.Windows.Forms.Label
        Me.M76 = New System.Windows.Forms.Label
        Me.M66 = New System.Windows.Forms.Label
        Me.M56 = New System.Windows.Forms.Label
        Me.M46 = New System.Windows.Forms.Label
        Me.M36 = New System.Windows.Forms.Label
        Me.M26 = New System.Windows.Forms.Label
        Me.M16 = New System.Windows.Forms.Label
        Me.M248 = New System.Windows.Forms.Label
        Me.M238 = New System.Windows.Forms.Label
        Me.M228 = New System.Windows.Forms.Label
        Me.M218 = New System.Windows.Forms.Label
        Me.M208 = New System.Windows.Forms.Label
        Me.M198 = New System.Windows.Forms.Label
        Me.M188 = New System.Windows.Forms.Label
        Me.M178 = New System.Windows.Forms.Label
        Me.M168 = New System.Windows.Forms.Label
        Me.M158 = New System.Windows.Forms.Label
        Me.M148 = New System.Windows.Forms.Label
        Me.M138 = New System.Windows.Forms.Label
        Me.M128 = New System.Windows.Forms.Label
        Me.M118 = New System.Windows.Forms.Label
        Me.M108 = New System.Windows.Forms.Label
        Me.M98 = New System.Windows.Forms.Label
        Me.M88 = New System.Windows.Forms.Label
        Me.M78 = New System.Windows.Forms.Label
        Me.M68 = New System.Windows.Forms.Label
        Me.M58 = New System.Windows.Forms.Label
        Me.M48 = New System.Windows.Forms.Label
        Me.M38 = New System.Windows.Forms.Label
        Me.M28 = New System.Windows.Forms.Label
        Me.M18 = New System.Windows.Forms.Label
        Me.M240 = New System.Windows.Forms.Label
        Me.M230 = New System.Windows.Forms.Label
        Me.M220 = New System.Windows.Forms.Label
        Me.M210 = New System.Windows.Forms.Label
        Me.M200 = New System.Windows.Forms.Label
        Me.M190 = New System.Windows.Forms.Label
        Me.M180 = New System.Windows.Forms.Label
        Me.M170 = New System.Windows.Forms.Label
        Me.M160 = New System.Windows.Forms.Label
        Me.M150 = New System.Windows.Forms.Label
        Me.M140 = New System.Windows.Forms.Label
        Me.M130 = New System.Windows.Forms.Label
        Me.M120 = New System.Windows.Forms.Label
        Me.M110 = New System.Windows.Forms.Label
        Me.M100 = New System.Windows.Forms.Label
        Me.M90 = New System.Windows.Forms.Label
        Me.M80 = New System.Windows.Forms.Label
        Me.M70 = New System.Windows.Forms.Label
        Me.M60 = New System.Windows.Forms.Label
        Me.M50 = New System.Windows.Forms.Label
        Me.M40 = New System.Windows.Forms.Label
        Me.M30 = New System.Windows.Forms.Label
        Me.M20 = New System.Windows.Forms.Label
        Me.M10 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.M254 = New System.Windows.Forms.Label
        Me.M251 = New System.Windows.Forms.Label
        Me.M255 = New System.Windows.Forms.Label
        Me.M253 = New System.Windows.Forms.Label
        Me.M252 = New System.Windows.Forms.Label
        Me.M250 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtmauchon = New System.Windows.Forms.TextBox
        Me.lbmauchon = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.M8)
        Me.GroupBox1.Controls.Add(Me.M5)
        Me.GroupBox1.Controls.Add(Me.M9)
        Me.GroupBox1.Controls.Add(Me.M7)
        Me.GroupBox1.Controls.Add(Me.M2)
        Me.GroupBox1.Controls.Add(Me.M6)
        Me.GroupBox1.Controls.Add(Me.M4)
        Me.GroupBox1.Controls.Add(Me.M3)
        Me.GroupBox1.Controls.Add(Me.M1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(194, 38)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Màu chuẩn"
        '
        'M8
        '
        Me.M8.BackColor = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.M8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M8.Location = New System.Drawing.Point(147, 14)
        Me.M8.Name = "M8"
        Me.M8.Size = New System.Drawing.Size(20, 20)
        Me.M8.TabIndex = 8
        '
        'M5
        '
        Me.M5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.M5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M5.Location = New System.Drawing.Point(87, 14)
        Me.M5.Name = "M5"
        Me.M5.Size = New System.Drawing.Size(20, 20)
        Me.M5.TabIndex = 5
        '
        'M9
        '
        Me.M9.BackColor = System.Drawing.Color.Silver
        Me.M9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M9.Location = New System.Drawing.Point(167, 14)
        Me.M9.Name = "M9"
        Me.M9.Size = New System.Drawing.Size(20, 20)
        Me.M9.TabIndex = 9
        '
        'M7
        '
        Me.M7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.M7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M7.Location = New System.Drawing.Point(127, 14)
        Me.M7.Name = "M7"
        Me.M7.Size = New System.Drawing.Size(20, 20)
        Me.M7.TabIndex = 7
        '
        'M2
        '
        Me.M2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M2.Location = New System.Drawing.Point(27, 14)
        Me.M2.Name = "M2"
        Me.M2.Size = New System.Drawing.Size(20, 20)
        Me.M2.TabIndex = 2
        '
        'M6
        '
        Me.M6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.M6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M6.Location = New System.Drawing.Point(107, 14)
        Me.M6.Name = "M6"
        Me.M6.Size = New System.Drawing.Size(20, 20)
        Me.M6.TabIndex = 6
        '
        'M4
        '
        Me.M4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.M4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M4.Location = New System.Drawing.Point(67, 14)
        Me.M4.Name = "M4"
        Me.M4.Size = New System.Drawing.Size(20, 20)
        Me.M4.TabIndex = 4
        '
        'M3
        '
        Me.M3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M3.Location = New System.Drawing.Point(47, 14)
        Me.M3.Name = "M3"
        Me.M3.Size = New System.Drawing.Size(20, 20)
        Me.M3.TabIndex = 3
        '
        'M1
        '
        Me.M1.BackColor = System.Drawing.Color.Red
        Me.M1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M1.Location = New System.Drawing.Point(7, 14)
        Me.M1.Name = "M1"
        Me.M1.Size = New System.Drawing.Size(20, 20)
        Me.M1.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.M249)
        Me.GroupBox3.Controls.Add(Me.M239)
        Me.GroupBox3.Controls.Add(Me.M229)
        Me.GroupBox3.Controls.Add(Me.M219)
        Me.GroupBox3.Controls.Add(Me.M209)
        Me.GroupBox3.Controls.Add(Me.M199)
        Me.GroupBox3.Controls.Add(Me.M189)
        Me.GroupBox3.Controls.Add(Me.M179)
        Me.GroupBox3.Controls.Add(Me.M169)
        Me.GroupBox3.Controls.Add(Me.M159)
        Me.GroupBox3.Controls.Add(Me.M149)
        Me.GroupBox3.Controls.Add(Me.M139)
        Me.GroupBox3.Controls.Add(Me.M129)
        Me.GroupBox3.Controls.Add(Me.M119)
        Me.GroupBox3.Controls.Add(Me.M109)
        Me.GroupBox3.Controls.Add(Me.M99)
        Me.GroupBox3.Controls.Add(Me.M89)
        Me.GroupBox3.Controls.Add(Me.M79)
        Me.GroupBox3.Controls.Add(Me.M69)
        Me.GroupBox3.Controls.Add(Me.M59)
        Me.GroupBox3.Controls.Add(Me.M49)
        Me.GroupBox3.Controls.Add(Me.M39)
        Me.GroupBox3.Controls.Add(Me.M29)
        Me.GroupBox3.Controls.Add(Me.M19)
        Me.GroupBox3.Controls.Add(Me.M247)
        Me.GroupBox3.Controls.Add(Me.M237)
        Me.GroupBox3.Controls.Add(Me.M227)
        Me.GroupBox3.Controls.Add(Me.M217)
        Me.GroupBox3.Controls.Add(Me.M207)
        Me.GroupBox3.Controls.Add(Me.M197)
        Me.GroupBox3.Controls.Add(Me.M187)
        Me.GroupBox3.Controls.Add(Me.M177)
        Me.GroupBox3.Controls.Add(Me.M167)
        Me.GroupBox3.Controls.Add(Me.M157)
        Me.GroupBox3.Controls.Add(Me.M147)
        Me.GroupBox3.Controls.Add(Me.M137)
        Me.GroupBox3.Controls.Add(Me.M127)
        Me.GroupBox3.Controls.Add(Me.M117)
        Me.GroupBox3.Controls.Add(Me.M107)
        Me.GroupBox3.Controls.Add(Me.M97)
        Me.GroupBox3.Controls.Add(Me.M87)
        Me.GroupBox3.Controls.Add(Me.M77)
        Me.GroupBox3.Controls.Add(Me.M67)
        Me.GroupBox3.Controls.Add(Me.M57)
        Me.GroupBox3.Controls.Add(Me.M47)
        Me.GroupBox3.Controls.Add(Me.M37)
        Me.GroupBox3.Controls.Add(Me.M27)
        Me.GroupBox3.Controls.Add(Me.M17)
        Me.GroupBox3.Controls.Add(Me.M245)
        Me.GroupBox3.Controls.Add(Me.M235)
        Me.GroupBox3.Controls.Add(Me.M225)
        Me.GroupBox3.Controls.Add(Me.M215)
        Me.GroupBox3.Controls.Add(Me.M205)
        Me.GroupBox3.Controls.Add(Me.M195)
        Me.GroupBox3.Controls.Add(Me.M185)
        Me.GroupBox3.Controls.Add(Me.M175)
        Me.GroupBox3.Controls.Add(Me.M165)
        Me.GroupBox3.Controls.Add(Me.M155)
        Me.GroupBox3.Controls.Add(Me.M145)
        Me.GroupBox3.Controls.Add(Me.M135)
        Me.GroupBox3.Controls.Add(Me.M125)
        Me.GroupBox3.Controls.Add(Me.M115)
        Me.GroupBox3.Controls.Add(Me.M105)
        Me.GroupBox3.Controls.Add(Me.M95)
        Me.GroupBox3.Controls.Add(Me.M85)
        Me.GroupBox3.Controls.Add(Me.M75)
        Me.GroupBox3.Controls.Add(Me.M65)
        Me.GroupBox3.Controls.Add(Me.M55)
        Me.GroupBox3.Controls.Add(Me.M45)
        Me.GroupBox3.Controls.Add(Me.M35)
        Me.GroupBox3.Controls.Add(Me.M25)
        Me.GroupBox3.Controls.Add(Me.M15)
        Me.GroupBox3.Controls.Add(Me.M243)
        Me.GroupBox3.Controls.Add(Me.M233)
        Me.GroupBox3.Controls.Add(Me.M223)
        Me.GroupBox3.Controls.Add(Me.M213)
        Me.GroupBox3.Controls.Add(Me.M203)
        Me.GroupBox3.Controls.Add(Me.M193)
        Me.GroupBox3.Controls.Add(Me.M183)
        Me.GroupBox3.Controls.Add(Me.M173)
        Me.GroupBox3.Controls.Add(Me.M163)
        Me.GroupBox3.Controls.Add(Me.M153)
        Me.GroupBox3.Controls.Add(Me.M143)
        Me.GroupBox3.Controls.Add(Me.M133)
        Me.GroupBox3.Controls.Add(Me.M123)
        Me.GroupBox3.Controls.Add(Me.M113)
        Me.GroupBox3.Controls.Add(Me.M103)
        Me.GroupBox3.Controls.Add(Me.M93)
        Me.GroupBox3.Controls.Add(Me.M83)
        Me.GroupBox3.Controls.Add(Me.M73)
        Me.GroupBox3.Controls.Add(Me.M63)
        Me.GroupBox3.Controls.Add(Me.M53)
        Me.GroupBox3.Controls.Add(Me.M43)
        Me.GroupBox3.Controls.Add(Me.M33)
        Me.GroupBox3.Controls.Add(Me.M23)
        Me.GroupBox3.Controls.Add(Me.M13)
        Me.GroupBox3.Controls.Add(Me.M241)
        Me.GroupBox3.Controls.Add(Me.M231)
        Me.GroupBox3.Controls.Add(Me.M221)
        Me.GroupBox3.Controls.Add(Me.M211)
        Me.GroupBox3.Controls.Add(Me.M201)
        Me.GroupBox3.Controls.Add(Me.M191)
        Me.GroupBox3.Controls.Add(Me.M181)
        Me.GroupBox3.Controls.Add(Me.M171)
        Me.GroupBox3.Controls.Add(Me.M161)
        Me.GroupBox3.Controls.Add(Me.M151)
        Me.GroupBox3.Controls.Add(Me.M141)
        Me.GroupBox3.Controls.Add(Me.M131)
        Me.GroupBox3.Controls.Add(Me.M121)
        Me.GroupBox3.Controls.Add(Me.M111)
        Me.GroupBox3.Controls.Add(Me.M101)
        Me.GroupBox3.Controls.Add(Me.M91)
        Me.GroupBox3.Controls.Add(Me.M81)
        Me.GroupBox3.Controls.Add(Me.M71)
        Me.GroupBox3.Controls.Add(Me.M61)
        Me.GroupBox3.Controls.Add(Me.M51)
        Me.GroupBox3.Controls.Add(Me.M41)
        Me.GroupBox3.Controls.Add(Me.M31)
        Me.GroupBox3.Controls.Add(Me.M21)
        Me.GroupBox3.Controls.Add(Me.M11)
        Me.GroupBox3.Controls.Add(Me.M242)
        Me.GroupBox3.Controls.Add(Me.M232)
        Me.GroupBox3.Controls.Add(Me.M222)
        Me.GroupBox3.Controls.Add(Me.M212)
        Me.GroupBox3.Controls.Add(Me.M202)
        Me.GroupBox3.Controls.Add(Me.M192)
        Me.GroupBox3.Controls.Add(Me.M182)
        Me.GroupBox3.Controls.Add(Me.M172)
        Me.GroupBox3.Controls.Add(Me.M162)
        Me.GroupBox3.Controls.Add(Me.M152)
        Me.GroupBox3.Controls.Add(Me.M142)
        Me.GroupBox3.Controls.Add(Me.M132)
        Me.GroupBox3.Controls.Add(Me.M122)
        Me.GroupBox3.Controls.Add(Me.M112)
        Me.GroupBox3.Controls.Add(Me.M102)
        Me.GroupBox3.Controls.Add(Me.M92)
        Me.GroupBox3.Controls.Add(Me.M82)
        Me.GroupBox3.Controls.Add(Me.M72)
        Me.GroupBox3.Controls.Add(Me.M62)
        Me.GroupBox3.Controls.Add(Me.M52)
        Me.GroupBox3.Controls.Add(Me.M42)
        Me.GroupBox3.Controls.Add(Me.M32)
        Me.GroupBox3.Controls.Add(Me.M22)
        Me.GroupBox3.Controls.Add(Me.M12)
        Me.GroupBox3.Controls.Add(Me.M244)
        Me.GroupBox3.Controls.Add(Me.M234)
        Me.GroupBox3.Controls.Add(Me.M224)
        Me.GroupBox3.Controls.Add(Me.M214)
        Me.GroupBox3.Controls.Add(Me.M204)
        Me.GroupBox3.Controls.Add(Me.M194)
        Me.GroupBox3.Controls.Add(Me.M184)
        Me.GroupBox3.Controls.Add(Me.M174)
        Me.GroupBox3.Controls.Add(Me.M164)
        Me.GroupBox3.Controls.Add(Me.M154)
        Me.GroupBox3.Controls.Add(Me.M144)
        Me.GroupBox3.Controls.Add(Me.M134)
        Me.GroupBox3.Controls.Add(Me.M124)
        Me.GroupBox3.Controls.Add(Me.M114)
        Me.GroupBox3.Controls.Add(Me.M104)
        Me.GroupBox3.Controls.Add(Me.M94)
        Me.GroupBox3.Controls.Add(Me.M84)
        Me.GroupBox3.Controls.Add(Me.M74)
        Me.GroupBox3.Controls.Add(Me.M64)
        Me.GroupBox3.Controls.Add(Me.M54)
        Me.GroupBox3.Controls.Add(Me.M44)
        Me.GroupBox3.Controls.Add(Me.M34)
        Me.GroupBox3.Controls.Add(Me.M24)
        Me.GroupBox3.Controls.Add(Me.M14)
        Me.GroupBox3.Controls.Add(Me.M246)
        Me.GroupBox3.Controls.Add(Me.M236)
        Me.GroupBox3.Controls.Add(Me.M226)
        Me.GroupBox3.Controls.Add(Me.M216)
        Me.GroupBox3.Controls.Add(Me.M206)
        Me.GroupBox3.Controls.Add(Me.M196)
        Me.GroupBox3.Controls.Add(Me.M186)
        Me.GroupBox3.Controls.Add(Me.M176)
        Me.GroupBox3.Controls.Add(Me.M166)
        Me.GroupBox3.Controls.Add(Me.M156)
        Me.GroupBox3.Controls.Add(Me.M146)
        Me.GroupBox3.Controls.Add(Me.M136)
        Me.GroupBox3.Controls.Add(Me.M126)
        Me.GroupBox3.Controls.Add(Me.M116)
        Me.GroupBox3.Controls.Add(Me.M106)
        Me.GroupBox3.Controls.Add(Me.M96)
        Me.GroupBox3.Controls.Add(Me.M86)
        Me.GroupBox3.Controls.Add(Me.M76)
        Me.GroupBox3.Controls.Add(Me.M66)
        Me.GroupBox3.Controls.Add(Me.M56)
        Me.GroupBox3.Controls.Add(Me.M46)
        Me.GroupBox3.Controls.Add(Me.M36)
        Me.GroupBox3.Controls.Add(Me.M26)
        Me.GroupBox3.Controls.Add(Me.M16)
        Me.GroupBox3.Controls.Add(Me.M248)
        Me.GroupBox3.Controls.Add(Me.M238)
        Me.GroupBox3.Controls.Add(Me.M228)
        Me.GroupBox3.Controls.Add(Me.M218)
        Me.GroupBox3.Controls.Add(Me.M208)
        Me.GroupBox3.Controls.Add(Me.M198)
        Me.GroupBox3.Controls.Add(Me.M188)
        Me.GroupBox3.Controls.Add(Me.M178)
        Me.GroupBox3.Controls.Add(Me.M168)
        Me.GroupBox3.Controls.Add(Me.M158)
        Me.GroupBox3.Controls.Add(Me.M148)
        Me.GroupBox3.Controls.Add(Me.M138)
        Me.GroupBox3.Controls.Add(Me.M128)
        Me.GroupBox3.Controls.Add(Me.M118)
        Me.GroupBox3.Controls.Add(Me.M108)
        Me.GroupBox3.Controls.Add(Me.M98)
        Me.GroupBox3.Controls.Add(Me.M88)
        Me.GroupBox3.Controls.Add(Me.M78)
        Me.GroupBox3.Controls.Add(Me.M68)
        Me.GroupBox3.Controls.Add(Me.M58)
        Me.GroupBox3.Controls.Add(Me.M48)
        Me.GroupBox3.Controls.Add(Me.M38)
        Me.GroupBox3.Controls.Add(Me.M28)
        Me.GroupBox3.Controls.Add(Me.M18)
        Me.GroupBox3.Controls.Add(Me.M240)
        Me.GroupBox3.Controls.Add(Me.M230)
        Me.GroupBox3.Controls.Add(Me.M220)
        Me.GroupBox3.Controls.Add(Me.M210)
        Me.GroupBox3.Controls.Add(Me.M200)
        Me.GroupBox3.Controls.Add(Me.M190)
        Me.GroupBox3.Controls.Add(Me.M180)
        Me.GroupBox3.Controls.Add(Me.M170)
        Me.GroupBox3.Controls.Add(Me.M160)
        Me.GroupBox3.Controls.Add(Me.M150)
        Me.GroupBox3.Controls.Add(Me.M140)
        Me.GroupBox3.Controls.Add(Me.M130)
        Me.GroupBox3.Controls.Add(Me.M120)
        Me.GroupBox3.Controls.Add(Me.M110)
        Me.GroupBox3.Controls.Add(Me.M100)
        Me.GroupBox3.Controls.Add(Me.M90)
        Me.GroupBox3.Controls.Add(Me.M80)
        Me.GroupBox3.Controls.Add(Me.M70)
        Me.GroupBox3.Controls.Add(Me.M60)
        Me.GroupBox3.Controls.Add(Me.M50)
        Me.GroupBox3.Controls.Add(Me.M40)
        Me.GroupBox3.Controls.Add(Me.M30)
        Me.GroupBox3.Controls.Add(Me.M20)
        Me.GroupBox3.Controls.Add(Me.M10)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(373, 185)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Bảng màu đầy đủ"
        '
        'M249
        '
        Me.M249.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.M249.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M249.Location = New System.Drawing.Point(351, 161)
        Me.M249.Name = "M249"
        Me.M249.Size = New System.Drawing.Size(15, 15)
        Me.M249.TabIndex = 241
        '
        'M239
        '
        Me.M239.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.M239.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M239.Location = New System.Drawing.Point(336, 161)
        Me.M239.Name = "M239"
        Me.M239.Size = New System.Drawing.Size(15, 15)
        Me.M239.TabIndex = 240
        '
        'M229
        '
        Me.M229.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.M229.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M229.Location = New System.Drawing.Point(321, 161)
        Me.M229.Name = "M229"
        Me.M229.Size = New System.Drawing.Size(15, 15)
        Me.M229.TabIndex = 239
        '
        'M219
        '
        Me.M219.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M219.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M219.Location = New System.Drawing.Point(306, 161)
        Me.M219.Name = "M219"
        Me.M219.Size = New System.Drawing.Size(15, 15)
        Me.M219.TabIndex = 238
        '
        'M209
        '
        Me.M209.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M209.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M209.Location = New System.Drawing.Point(291, 161)
        Me.M209.Name = "M209"
        Me.M209.Size = New System.Drawing.Size(15, 15)
        Me.M209.TabIndex = 237
        '
        'M199
        '
        Me.M199.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M199.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M199.Location = New System.Drawing.Point(276, 161)
        Me.M199.Name = "M199"
        Me.M199.Size = New System.Drawing.Size(15, 15)
        Me.M199.TabIndex = 236
        '
        'M189
        '
        Me.M189.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M189.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M189.Location = New System.Drawing.Point(261, 161)
        Me.M189.Name = "M189"
        Me.M189.Size = New System.Drawing.Size(15, 15)
        Me.M189.TabIndex = 235
        '
        'M179
        '
        Me.M179.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M179.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M179.Location = New System.Drawing.Point(246, 161)
        Me.M179.Name = "M179"
        Me.M179.Size = New System.Drawing.Size(15, 15)
        Me.M179.TabIndex = 234
        '
        'M169
        '
        Me.M169.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M169.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M169.Location = New System.Drawing.Point(231, 161)
        Me.M169.Name = "M169"
        Me.M169.Size = New System.Drawing.Size(15, 15)
        Me.M169.TabIndex = 233
        '
        'M159
        '
        Me.M159.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M159.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M159.Location = New System.Drawing.Point(216, 161)
        Me.M159.Name = "M159"
        Me.M159.Size = New System.Drawing.Size(15, 15)
        Me.M159.TabIndex = 232
        '
        'M149
        '
        Me.M149.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M149.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M149.Location = New System.Drawing.Point(201, 161)
        Me.M149.Name = "M149"
        Me.M149.Size = New System.Drawing.Size(15, 15)
        Me.M149.TabIndex = 231
        '
        'M139
        '
        Me.M139.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M139.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M139.Location = New System.Drawing.Point(186, 161)
        Me.M139.Name = "M139"
        Me.M139.Size = New System.Drawing.Size(15, 15)
        Me.M139.TabIndex = 230
        '
        'M129
        '
        Me.M129.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.M129.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M129.Location = New System.Drawing.Point(171, 161)
        Me.M129.Name = "M129"
        Me.M129.Size = New System.Drawing.Size(15, 15)
        Me.M129.TabIndex = 229
        '
        'M119
        '
        Me.M119.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.M119.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M119.Location = New System.Drawing.Point(156, 161)
        Me.M119.Name = "M119"
        Me.M119.Size = New System.Drawing.Size(15, 15)
        Me.M119.TabIndex = 228
        '
        'M109
        '
        Me.M109.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(47, Byte), Integer))
        Me.M109.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M109.Location = New System.Drawing.Point(141, 161)
        Me.M109.Name = "M109"
        Me.M109.Size = New System.Drawing.Size(15, 15)
        Me.M109.TabIndex = 227
        '
        'M99
        '
        Me.M99.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M99.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M99.Location = New System.Drawing.Point(126, 161)
        Me.M99.Name = "M99"
        Me.M99.Size = New System.Drawing.Size(15, 15)
        Me.M99.TabIndex = 226
        '
        'M89
        '
        Me.M89.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M89.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M89.Location = New System.Drawing.Point(111, 161)
        Me.M89.Name = "M89"
        Me.M89.Size = New System.Drawing.Size(15, 15)
        Me.M89.TabIndex = 225
        '
        'M79
        '
        Me.M79.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M79.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M79.Location = New System.Drawing.Point(96, 161)
        Me.M79.Name = "M79"
        Me.M79.Size = New System.Drawing.Size(15, 15)
        Me.M79.TabIndex = 224
        '
        'M69
        '
        Me.M69.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M69.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M69.Location = New System.Drawing.Point(81, 161)
        Me.M69.Name = "M69"
        Me.M69.Size = New System.Drawing.Size(15, 15)
        Me.M69.TabIndex = 223
        '
        'M59
        '
        Me.M59.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M59.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M59.Location = New System.Drawing.Point(66, 161)
        Me.M59.Name = "M59"
        Me.M59.Size = New System.Drawing.Size(15, 15)
        Me.M59.TabIndex = 222
        '
        'M49
        '
        Me.M49.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M49.Location = New System.Drawing.Point(51, 161)
        Me.M49.Name = "M49"
        Me.M49.Size = New System.Drawing.Size(15, 15)
        Me.M49.TabIndex = 221
        '
        'M39
        '
        Me.M39.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M39.Location = New System.Drawing.Point(36, 161)
        Me.M39.Name = "M39"
        Me.M39.Size = New System.Drawing.Size(15, 15)
        Me.M39.TabIndex = 220
        '
        'M29
        '
        Me.M29.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(47, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M29.Location = New System.Drawing.Point(21, 161)
        Me.M29.Name = "M29"
        Me.M29.Size = New System.Drawing.Size(15, 15)
        Me.M29.TabIndex = 219
        '
        'M19
        '
        Me.M19.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M19.Location = New System.Drawing.Point(6, 161)
        Me.M19.Name = "M19"
        Me.M19.Size = New System.Drawing.Size(15, 15)
        Me.M19.TabIndex = 218
        '
        'M247
        '
        Me.M247.BackColor = System.Drawing.Color.White
        Me.M247.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M247.Location = New System.Drawing.Point(351, 146)
        Me.M247.Name = "M247"
        Me.M247.Size = New System.Drawing.Size(15, 15)
        Me.M247.TabIndex = 217
        '
        'M237
        '
        Me.M237.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.M237.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M237.Location = New System.Drawing.Point(336, 146)
        Me.M237.Name = "M237"
        Me.M237.Size = New System.Drawing.Size(15, 15)
        Me.M237.TabIndex = 216
        '
        'M227
        '
        Me.M227.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.M227.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M227.Location = New System.Drawing.Point(321, 146)
        Me.M227.Name = "M227"
        Me.M227.Size = New System.Drawing.Size(15, 15)
        Me.M227.TabIndex = 215
        '
        'M217
        '
        Me.M217.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M217.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M217.Location = New System.Drawing.Point(306, 146)
        Me.M217.Name = "M217"
        Me.M217.Size = New System.Drawing.Size(15, 15)
        Me.M217.TabIndex = 214
        '
        'M207
        '
        Me.M207.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M207.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M207.Location = New System.Drawing.Point(291, 146)
        Me.M207.Name = "M207"
        Me.M207.Size = New System.Drawing.Size(15, 15)
        Me.M207.TabIndex = 213
        '
        'M197
        '
        Me.M197.BackColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M197.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M197.Location = New System.Drawing.Point(276, 146)
        Me.M197.Name = "M197"
        Me.M197.Size = New System.Drawing.Size(15, 15)
        Me.M197.TabIndex = 212
        '
        'M187
        '
        Me.M187.BackColor = System.Drawing.Color.FromArgb(CType(CType(79, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M187.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M187.Location = New System.Drawing.Point(261, 146)
        Me.M187.Name = "M187"
        Me.M187.Size = New System.Drawing.Size(15, 15)
        Me.M187.TabIndex = 211
        '
        'M177
        '
        Me.M177.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M177.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M177.Location = New System.Drawing.Point(246, 146)
        Me.M177.Name = "M177"
        Me.M177.Size = New System.Drawing.Size(15, 15)
        Me.M177.TabIndex = 210
        '
        'M167
        '
        Me.M167.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M167.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M167.Location = New System.Drawing.Point(231, 146)
        Me.M167.Name = "M167"
        Me.M167.Size = New System.Drawing.Size(15, 15)
        Me.M167.TabIndex = 209
        '
        'M157
        '
        Me.M157.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M157.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M157.Location = New System.Drawing.Point(216, 146)
        Me.M157.Name = "M157"
        Me.M157.Size = New System.Drawing.Size(15, 15)
        Me.M157.TabIndex = 208
        '
        'M147
        '
        Me.M147.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M147.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M147.Location = New System.Drawing.Point(201, 146)
        Me.M147.Name = "M147"
        Me.M147.Size = New System.Drawing.Size(15, 15)
        Me.M147.TabIndex = 207
        '
        'M137
        '
        Me.M137.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M137.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M137.Location = New System.Drawing.Point(186, 146)
        Me.M137.Name = "M137"
        Me.M137.Size = New System.Drawing.Size(15, 15)
        Me.M137.TabIndex = 206
        '
        'M127
        '
        Me.M127.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(111, Byte), Integer))
        Me.M127.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M127.Location = New System.Drawing.Point(171, 146)
        Me.M127.Name = "M127"
        Me.M127.Size = New System.Drawing.Size(15, 15)
        Me.M127.TabIndex = 205
        '
        'M117
        '
        Me.M117.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.M117.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M117.Location = New System.Drawing.Point(156, 146)
        Me.M117.Name = "M117"
        Me.M117.Size = New System.Drawing.Size(15, 15)
        Me.M117.TabIndex = 204
        '
        'M107
        '
        Me.M107.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(79, Byte), Integer))
        Me.M107.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M107.Location = New System.Drawing.Point(141, 146)
        Me.M107.Name = "M107"
        Me.M107.Size = New System.Drawing.Size(15, 15)
        Me.M107.TabIndex = 203
        '
        'M97
        '
        Me.M97.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M97.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M97.Location = New System.Drawing.Point(126, 146)
        Me.M97.Name = "M97"
        Me.M97.Size = New System.Drawing.Size(15, 15)
        Me.M97.TabIndex = 202
        '
        'M87
        '
        Me.M87.BackColor = System.Drawing.Color.FromArgb(CType(CType(79, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M87.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M87.Location = New System.Drawing.Point(111, 146)
        Me.M87.Name = "M87"
        Me.M87.Size = New System.Drawing.Size(15, 15)
        Me.M87.TabIndex = 201
        '
        'M77
        '
        Me.M77.BackColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M77.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M77.Location = New System.Drawing.Point(96, 146)
        Me.M77.Name = "M77"
        Me.M77.Size = New System.Drawing.Size(15, 15)
        Me.M77.TabIndex = 200
        '
        'M67
        '
        Me.M67.BackColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M67.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M67.Location = New System.Drawing.Point(81, 146)
        Me.M67.Name = "M67"
        Me.M67.Size = New System.Drawing.Size(15, 15)
        Me.M67.TabIndex = 199
        '
        'M57
        '
        Me.M57.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M57.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M57.Location = New System.Drawing.Point(66, 146)
        Me.M57.Name = "M57"
        Me.M57.Size = New System.Drawing.Size(15, 15)
        Me.M57.TabIndex = 198
        '
        'M47
        '
        Me.M47.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M47.Location = New System.Drawing.Point(51, 146)
        Me.M47.Name = "M47"
        Me.M47.Size = New System.Drawing.Size(15, 15)
        Me.M47.TabIndex = 197
        '
        'M37
        '
        Me.M37.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M37.Location = New System.Drawing.Point(36, 146)
        Me.M37.Name = "M37"
        Me.M37.Size = New System.Drawing.Size(15, 15)
        Me.M37.TabIndex = 196
        '
        'M27
        '
        Me.M27.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(79, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M27.Location = New System.Drawing.Point(21, 146)
        Me.M27.Name = "M27"
        Me.M27.Size = New System.Drawing.Size(15, 15)
        Me.M27.TabIndex = 195
        '
        'M17
        '
        Me.M17.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M17.Location = New System.Drawing.Point(6, 146)
        Me.M17.Name = "M17"
        Me.M17.Size = New System.Drawing.Size(15, 15)
        Me.M17.TabIndex = 194
        '
        'M245
        '
        Me.M245.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.M245.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M245.Location = New System.Drawing.Point(351, 131)
        Me.M245.Name = "M245"
        Me.M245.Size = New System.Drawing.Size(15, 15)
        Me.M245.TabIndex = 193
        '
        'M235
        '
        Me.M235.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.M235.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M235.Location = New System.Drawing.Point(336, 131)
        Me.M235.Name = "M235"
        Me.M235.Size = New System.Drawing.Size(15, 15)
        Me.M235.TabIndex = 192
        '
        'M225
        '
        Me.M225.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.M225.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M225.Location = New System.Drawing.Point(321, 131)
        Me.M225.Name = "M225"
        Me.M225.Size = New System.Drawing.Size(15, 15)
        Me.M225.TabIndex = 191
        '
        'M215
        '
        Me.M215.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M215.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M215.Location = New System.Drawing.Point(306, 131)
        Me.M215.Name = "M215"
        Me.M215.Size = New System.Drawing.Size(15, 15)
        Me.M215.TabIndex = 190
        '
        'M205
        '
        Me.M205.BackColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M205.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M205.Location = New System.Drawing.Point(291, 131)
        Me.M205.Name = "M205"
        Me.M205.Size = New System.Drawing.Size(15, 15)
        Me.M205.TabIndex = 189
        '
        'M195
        '
        Me.M195.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M195.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M195.Location = New System.Drawing.Point(276, 131)
        Me.M195.Name = "M195"
        Me.M195.Size = New System.Drawing.Size(15, 15)
        Me.M195.TabIndex = 188
        '
        'M185
        '
        Me.M185.BackColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M185.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M185.Location = New System.Drawing.Point(261, 131)
        Me.M185.Name = "M185"
        Me.M185.Size = New System.Drawing.Size(15, 15)
        Me.M185.TabIndex = 187
        '
        'M175
        '
        Me.M175.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M175.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M175.Location = New System.Drawing.Point(246, 131)
        Me.M175.Name = "M175"
        Me.M175.Size = New System.Drawing.Size(15, 15)
        Me.M175.TabIndex = 186
        '
        'M165
        '
        Me.M165.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M165.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M165.Location = New System.Drawing.Point(231, 131)
        Me.M165.Name = "M165"
        Me.M165.Size = New System.Drawing.Size(15, 15)
        Me.M165.TabIndex = 185
        '
        'M155
        '
        Me.M155.BackColor = System.Drawing.Color.FromArgb(CType(CType(78, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M155.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M155.Location = New System.Drawing.Point(216, 131)
        Me.M155.Name = "M155"
        Me.M155.Size = New System.Drawing.Size(15, 15)
        Me.M155.TabIndex = 184
        '
        'M145
        '
        Me.M145.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M145.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M145.Location = New System.Drawing.Point(201, 131)
        Me.M145.Name = "M145"
        Me.M145.Size = New System.Drawing.Size(15, 15)
        Me.M145.TabIndex = 183
        '
        'M135
        '
        Me.M135.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M135.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M135.Location = New System.Drawing.Point(186, 131)
        Me.M135.Name = "M135"
        Me.M135.Size = New System.Drawing.Size(15, 15)
        Me.M135.TabIndex = 182
        '
        'M125
        '
        Me.M125.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.M125.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M125.Location = New System.Drawing.Point(171, 131)
        Me.M125.Name = "M125"
        Me.M125.Size = New System.Drawing.Size(15, 15)
        Me.M125.TabIndex = 181
        '
        'M115
        '
        Me.M115.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.M115.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M115.Location = New System.Drawing.Point(156, 131)
        Me.M115.Name = "M115"
        Me.M115.Size = New System.Drawing.Size(15, 15)
        Me.M115.TabIndex = 180
        '
        'M105
        '
        Me.M105.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.M105.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M105.Location = New System.Drawing.Point(141, 131)
        Me.M105.Name = "M105"
        Me.M105.Size = New System.Drawing.Size(15, 15)
        Me.M105.TabIndex = 179
        '
        'M95
        '
        Me.M95.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M95.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M95.Location = New System.Drawing.Point(126, 131)
        Me.M95.Name = "M95"
        Me.M95.Size = New System.Drawing.Size(15, 15)
        Me.M95.TabIndex = 178
        '
        'M85
        '
        Me.M85.BackColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M85.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M85.Location = New System.Drawing.Point(111, 131)
        Me.M85.Name = "M85"
        Me.M85.Size = New System.Drawing.Size(15, 15)
        Me.M85.TabIndex = 177
        '
        'M75
        '
        Me.M75.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M75.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M75.Location = New System.Drawing.Point(96, 131)
        Me.M75.Name = "M75"
        Me.M75.Size = New System.Drawing.Size(15, 15)
        Me.M75.TabIndex = 176
        '
        'M65
        '
        Me.M65.BackColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M65.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M65.Location = New System.Drawing.Point(81, 131)
        Me.M65.Name = "M65"
        Me.M65.Size = New System.Drawing.Size(15, 15)
        Me.M65.TabIndex = 175
        '
        'M55
        '
        Me.M55.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M55.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M55.Location = New System.Drawing.Point(66, 131)
        Me.M55.Name = "M55"
        Me.M55.Size = New System.Drawing.Size(15, 15)
        Me.M55.TabIndex = 174
        '
        'M45
        '
        Me.M45.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M45.Location = New System.Drawing.Point(51, 131)
        Me.M45.Name = "M45"
        Me.M45.Size = New System.Drawing.Size(15, 15)
        Me.M45.TabIndex = 173
        '
        'M35
        '
        Me.M35.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M35.Location = New System.Drawing.Point(36, 131)
        Me.M35.Name = "M35"
        Me.M35.Size = New System.Drawing.Size(15, 15)
        Me.M35.TabIndex = 172
        '
        'M25
        '
        Me.M25.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M25.Location = New System.Drawing.Point(21, 131)
        Me.M25.Name = "M25"
        Me.M25.Size = New System.Drawing.Size(15, 15)
        Me.M25.TabIndex = 171
        '
        'M15
        '
        Me.M15.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M15.Location = New System.Drawing.Point(6, 131)
        Me.M15.Name = "M15"
        Me.M15.Size = New System.Drawing.Size(15, 15)
        Me.M15.TabIndex = 170
        '
        'M243
        '
        Me.M243.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M243.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M243.Location = New System.Drawing.Point(351, 116)
        Me.M243.Name = "M243"
        Me.M243.Size = New System.Drawing.Size(15, 15)
        Me.M243.TabIndex = 169
        '
        'M233
        '
        Me.M233.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M233.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M233.Location = New System.Drawing.Point(336, 116)
        Me.M233.Name = "M233"
        Me.M233.Size = New System.Drawing.Size(15, 15)
        Me.M233.TabIndex = 168
        '
        'M223
        '
        Me.M223.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.M223.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M223.Location = New System.Drawing.Point(321, 116)
        Me.M223.Name = "M223"
        Me.M223.Size = New System.Drawing.Size(15, 15)
        Me.M223.TabIndex = 167
        '
        'M213
        '
        Me.M213.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M213.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M213.Location = New System.Drawing.Point(306, 116)
        Me.M213.Name = "M213"
        Me.M213.Size = New System.Drawing.Size(15, 15)
        Me.M213.TabIndex = 166
        '
        'M203
        '
        Me.M203.BackColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M203.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M203.Location = New System.Drawing.Point(291, 116)
        Me.M203.Name = "M203"
        Me.M203.Size = New System.Drawing.Size(15, 15)
        Me.M203.TabIndex = 165
        '
        'M193
        '
        Me.M193.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M193.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M193.Location = New System.Drawing.Point(276, 116)
        Me.M193.Name = "M193"
        Me.M193.Size = New System.Drawing.Size(15, 15)
        Me.M193.TabIndex = 164
        '
        'M183
        '
        Me.M183.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M183.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M183.Location = New System.Drawing.Point(261, 116)
        Me.M183.Name = "M183"
        Me.M183.Size = New System.Drawing.Size(15, 15)
        Me.M183.TabIndex = 163
        '
        'M173
        '
        Me.M173.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M173.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M173.Location = New System.Drawing.Point(246, 116)
        Me.M173.Name = "M173"
        Me.M173.Size = New System.Drawing.Size(15, 15)
        Me.M173.TabIndex = 162
        '
        'M163
        '
        Me.M163.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M163.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M163.Location = New System.Drawing.Point(231, 116)
        Me.M163.Name = "M163"
        Me.M163.Size = New System.Drawing.Size(15, 15)
        Me.M163.TabIndex = 161
        '
        'M153
        '
        Me.M153.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M153.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M153.Location = New System.Drawing.Point(216, 116)
        Me.M153.Name = "M153"
        Me.M153.Size = New System.Drawing.Size(15, 15)
        Me.M153.TabIndex = 160
        '
        'M143
        '
        Me.M143.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M143.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M143.Location = New System.Drawing.Point(201, 116)
        Me.M143.Name = "M143"
        Me.M143.Size = New System.Drawing.Size(15, 15)
        Me.M143.TabIndex = 159
        '
        'M133
        '
        Me.M133.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M133.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M133.Location = New System.Drawing.Point(186, 116)
        Me.M133.Name = "M133"
        Me.M133.Size = New System.Drawing.Size(15, 15)
        Me.M133.TabIndex = 158
        '
        'M123
        '
        Me.M123.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(178, Byte), Integer))
        Me.M123.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M123.Location = New System.Drawing.Point(171, 116)
        Me.M123.Name = "M123"
        Me.M123.Size = New System.Drawing.Size(15, 15)
        Me.M123.TabIndex = 157
        '
        'M113
        '
        Me.M113.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M113.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M113.Location = New System.Drawing.Point(156, 116)
        Me.M113.Name = "M113"
        Me.M113.Size = New System.Drawing.Size(15, 15)
        Me.M113.TabIndex = 156
        '
        'M103
        '
        Me.M103.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M103.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M103.Location = New System.Drawing.Point(141, 116)
        Me.M103.Name = "M103"
        Me.M103.Size = New System.Drawing.Size(15, 15)
        Me.M103.TabIndex = 155
        '
        'M93
        '
        Me.M93.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M93.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M93.Location = New System.Drawing.Point(126, 116)
        Me.M93.Name = "M93"
        Me.M93.Size = New System.Drawing.Size(15, 15)
        Me.M93.TabIndex = 154
        '
        'M83
        '
        Me.M83.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M83.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M83.Location = New System.Drawing.Point(111, 116)
        Me.M83.Name = "M83"
        Me.M83.Size = New System.Drawing.Size(15, 15)
        Me.M83.TabIndex = 153
        '
        'M73
        '
        Me.M73.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M73.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M73.Location = New System.Drawing.Point(96, 116)
        Me.M73.Name = "M73"
        Me.M73.Size = New System.Drawing.Size(15, 15)
        Me.M73.TabIndex = 152
        '
        'M63
        '
        Me.M63.BackColor = System.Drawing.Color.FromArgb(CType(CType(178, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M63.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M63.Location = New System.Drawing.Point(81, 116)
        Me.M63.Name = "M63"
        Me.M63.Size = New System.Drawing.Size(15, 15)
        Me.M63.TabIndex = 151
        '
        'M53
        '
        Me.M53.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M53.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M53.Location = New System.Drawing.Point(66, 116)
        Me.M53.Name = "M53"
        Me.M53.Size = New System.Drawing.Size(15, 15)
        Me.M53.TabIndex = 150
        '
        'M43
        '
        Me.M43.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(178, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M43.Location = New System.Drawing.Point(51, 116)
        Me.M43.Name = "M43"
        Me.M43.Size = New System.Drawing.Size(15, 15)
        Me.M43.TabIndex = 149
        '
        'M33
        '
        Me.M33.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M33.Location = New System.Drawing.Point(36, 116)
        Me.M33.Name = "M33"
        Me.M33.Size = New System.Drawing.Size(15, 15)
        Me.M33.TabIndex = 148
        '
        'M23
        '
        Me.M23.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M23.Location = New System.Drawing.Point(21, 116)
        Me.M23.Name = "M23"
        Me.M23.Size = New System.Drawing.Size(15, 15)
        Me.M23.TabIndex = 147
        '
        'M13
        '
        Me.M13.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M13.Location = New System.Drawing.Point(6, 116)
        Me.M13.Name = "M13"
        Me.M13.Size = New System.Drawing.Size(15, 15)
        Me.M13.TabIndex = 146
        '
        'M241
        '
        Me.M241.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(159, Byte), Integer))
        Me.M241.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M241.Location = New System.Drawing.Point(351, 101)
        Me.M241.Name = "M241"
        Me.M241.Size = New System.Drawing.Size(15, 15)
        Me.M241.TabIndex = 145
        '
        'M231
        '
        Me.M231.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.M231.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M231.Location = New System.Drawing.Point(336, 101)
        Me.M231.Name = "M231"
        Me.M231.Size = New System.Drawing.Size(15, 15)
        Me.M231.TabIndex = 144
        '
        'M221
        '
        Me.M221.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.M221.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M221.Location = New System.Drawing.Point(321, 101)
        Me.M221.Name = "M221"
        Me.M221.Size = New System.Drawing.Size(15, 15)
        Me.M221.TabIndex = 143
        '
        'M211
        '
        Me.M211.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M211.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M211.Location = New System.Drawing.Point(306, 101)
        Me.M211.Name = "M211"
        Me.M211.Size = New System.Drawing.Size(15, 15)
        Me.M211.TabIndex = 142
        '
        'M201
        '
        Me.M201.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M201.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M201.Location = New System.Drawing.Point(291, 101)
        Me.M201.Name = "M201"
        Me.M201.Size = New System.Drawing.Size(15, 15)
        Me.M201.TabIndex = 141
        '
        'M191
        '
        Me.M191.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M191.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M191.Location = New System.Drawing.Point(276, 101)
        Me.M191.Name = "M191"
        Me.M191.Size = New System.Drawing.Size(15, 15)
        Me.M191.TabIndex = 140
        '
        'M181
        '
        Me.M181.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M181.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M181.Location = New System.Drawing.Point(261, 101)
        Me.M181.Name = "M181"
        Me.M181.Size = New System.Drawing.Size(15, 15)
        Me.M181.TabIndex = 139
        '
        'M171
        '
        Me.M171.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M171.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M171.Location = New System.Drawing.Point(246, 101)
        Me.M171.Name = "M171"
        Me.M171.Size = New System.Drawing.Size(15, 15)
        Me.M171.TabIndex = 138
        '
        'M161
        '
        Me.M161.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M161.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M161.Location = New System.Drawing.Point(231, 101)
        Me.M161.Name = "M161"
        Me.M161.Size = New System.Drawing.Size(15, 15)
        Me.M161.TabIndex = 137
        '
        'M151
        '
        Me.M151.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M151.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M151.Location = New System.Drawing.Point(216, 101)
        Me.M151.Name = "M151"
        Me.M151.Size = New System.Drawing.Size(15, 15)
        Me.M151.TabIndex = 136
        '
        'M141
        '
        Me.M141.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M141.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M141.Location = New System.Drawing.Point(201, 101)
        Me.M141.Name = "M141"
        Me.M141.Size = New System.Drawing.Size(15, 15)
        Me.M141.TabIndex = 135
        '
        'M131
        '
        Me.M131.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M131.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M131.Location = New System.Drawing.Point(186, 101)
        Me.M131.Name = "M131"
        Me.M131.Size = New System.Drawing.Size(15, 15)
        Me.M131.TabIndex = 134
        '
        'M121
        '
        Me.M121.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.M121.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M121.Location = New System.Drawing.Point(171, 101)
        Me.M121.Name = "M121"
        Me.M121.Size = New System.Drawing.Size(15, 15)
        Me.M121.TabIndex = 133
        '
        'M111
        '
        Me.M111.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.M111.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M111.Location = New System.Drawing.Point(156, 101)
        Me.M111.Name = "M111"
        Me.M111.Size = New System.Drawing.Size(15, 15)
        Me.M111.TabIndex = 132
        '
        'M101
        '
        Me.M101.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(159, Byte), Integer))
        Me.M101.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M101.Location = New System.Drawing.Point(141, 101)
        Me.M101.Name = "M101"
        Me.M101.Size = New System.Drawing.Size(15, 15)
        Me.M101.TabIndex = 131
        '
        'M91
        '
        Me.M91.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M91.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M91.Location = New System.Drawing.Point(126, 101)
        Me.M91.Name = "M91"
        Me.M91.Size = New System.Drawing.Size(15, 15)
        Me.M91.TabIndex = 130
        '
        'M81
        '
        Me.M81.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M81.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M81.Location = New System.Drawing.Point(111, 101)
        Me.M81.Name = "M81"
        Me.M81.Size = New System.Drawing.Size(15, 15)
        Me.M81.TabIndex = 129
        '
        'M71
        '
        Me.M71.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M71.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M71.Location = New System.Drawing.Point(96, 101)
        Me.M71.Name = "M71"
        Me.M71.Size = New System.Drawing.Size(15, 15)
        Me.M71.TabIndex = 128
        '
        'M61
        '
        Me.M61.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M61.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M61.Location = New System.Drawing.Point(81, 101)
        Me.M61.Name = "M61"
        Me.M61.Size = New System.Drawing.Size(15, 15)
        Me.M61.TabIndex = 127
        '
        'M51
        '
        Me.M51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M51.Location = New System.Drawing.Point(66, 101)
        Me.M51.Name = "M51"
        Me.M51.Size = New System.Drawing.Size(15, 15)
        Me.M51.TabIndex = 126
        '
        'M41
        '
        Me.M41.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M41.Location = New System.Drawing.Point(51, 101)
        Me.M41.Name = "M41"
        Me.M41.Size = New System.Drawing.Size(15, 15)
        Me.M41.TabIndex = 125
        '
        'M31
        '
        Me.M31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M31.Location = New System.Drawing.Point(36, 101)
        Me.M31.Name = "M31"
        Me.M31.Size = New System.Drawing.Size(15, 15)
        Me.M31.TabIndex = 124
        '
        'M21
        '
        Me.M21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(159, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M21.Location = New System.Drawing.Point(21, 101)
        Me.M21.Name = "M21"
        Me.M21.Size = New System.Drawing.Size(15, 15)
        Me.M21.TabIndex = 123
        '
        'M11
        '
        Me.M11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M11.Location = New System.Drawing.Point(6, 101)
        Me.M11.Name = "M11"
        Me.M11.Size = New System.Drawing.Size(15, 15)
        Me.M11.TabIndex = 122
        '
        'M242
        '
        Me.M242.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.M242.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M242.Location = New System.Drawing.Point(351, 61)
        Me.M242.Name = "M242"
        Me.M242.Size = New System.Drawing.Size(15, 15)
        Me.M242.TabIndex = 121
        '
        'M232
        '
        Me.M232.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M232.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M232.Location = New System.Drawing.Point(336, 61)
        Me.M232.Name = "M232"
        Me.M232.Size = New System.Drawing.Size(15, 15)
        Me.M232.TabIndex = 120
        '
        'M222
        '
        Me.M222.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M222.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M222.Location = New System.Drawing.Point(321, 61)
        Me.M222.Name = "M222"
        Me.M222.Size = New System.Drawing.Size(15, 15)
        Me.M222.TabIndex = 119
        '
        'M212
        '
        Me.M212.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M212.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M212.Location = New System.Drawing.Point(306, 61)
        Me.M212.Name = "M212"
        Me.M212.Size = New System.Drawing.Size(15, 15)
        Me.M212.TabIndex = 118
        '
        'M202
        '
        Me.M202.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M202.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M202.Location = New System.Drawing.Point(291, 61)
        Me.M202.Name = "M202"
        Me.M202.Size = New System.Drawing.Size(15, 15)
        Me.M202.TabIndex = 117
        '
        'M192
        '
        Me.M192.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M192.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M192.Location = New System.Drawing.Point(276, 61)
        Me.M192.Name = "M192"
        Me.M192.Size = New System.Drawing.Size(15, 15)
        Me.M192.TabIndex = 116
        '
        'M182
        '
        Me.M182.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M182.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M182.Location = New System.Drawing.Point(261, 61)
        Me.M182.Name = "M182"
        Me.M182.Size = New System.Drawing.Size(15, 15)
        Me.M182.TabIndex = 115
        '
        'M172
        '
        Me.M172.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M172.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M172.Location = New System.Drawing.Point(246, 61)
        Me.M172.Name = "M172"
        Me.M172.Size = New System.Drawing.Size(15, 15)
        Me.M172.TabIndex = 114
        '
        'M162
        '
        Me.M162.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M162.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M162.Location = New System.Drawing.Point(231, 61)
        Me.M162.Name = "M162"
        Me.M162.Size = New System.Drawing.Size(15, 15)
        Me.M162.TabIndex = 113
        '
        'M152
        '
        Me.M152.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M152.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M152.Location = New System.Drawing.Point(216, 61)
        Me.M152.Name = "M152"
        Me.M152.Size = New System.Drawing.Size(15, 15)
        Me.M152.TabIndex = 112
        '
        'M142
        '
        Me.M142.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M142.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M142.Location = New System.Drawing.Point(201, 61)
        Me.M142.Name = "M142"
        Me.M142.Size = New System.Drawing.Size(15, 15)
        Me.M142.TabIndex = 111
        '
        'M132
        '
        Me.M132.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.M132.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M132.Location = New System.Drawing.Point(186, 61)
        Me.M132.Name = "M132"
        Me.M132.Size = New System.Drawing.Size(15, 15)
        Me.M132.TabIndex = 110
        '
        'M122
        '
        Me.M122.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M122.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M122.Location = New System.Drawing.Point(171, 61)
        Me.M122.Name = "M122"
        Me.M122.Size = New System.Drawing.Size(15, 15)
        Me.M122.TabIndex = 109
        '
        'M112
        '
        Me.M112.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.M112.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M112.Location = New System.Drawing.Point(156, 61)
        Me.M112.Name = "M112"
        Me.M112.Size = New System.Drawing.Size(15, 15)
        Me.M112.TabIndex = 108
        '
        'M102
        '
        Me.M102.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.M102.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M102.Location = New System.Drawing.Point(141, 61)
        Me.M102.Name = "M102"
        Me.M102.Size = New System.Drawing.Size(15, 15)
        Me.M102.TabIndex = 107
        '
        'M92
        '
        Me.M92.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M92.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M92.Location = New System.Drawing.Point(126, 61)
        Me.M92.Name = "M92"
        Me.M92.Size = New System.Drawing.Size(15, 15)
        Me.M92.TabIndex = 106
        '
        'M82
        '
        Me.M82.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M82.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M82.Location = New System.Drawing.Point(111, 61)
        Me.M82.Name = "M82"
        Me.M82.Size = New System.Drawing.Size(15, 15)
        Me.M82.TabIndex = 105
        '
        'M72
        '
        Me.M72.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M72.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M72.Location = New System.Drawing.Point(96, 61)
        Me.M72.Name = "M72"
        Me.M72.Size = New System.Drawing.Size(15, 15)
        Me.M72.TabIndex = 104
        '
        'M62
        '
        Me.M62.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M62.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M62.Location = New System.Drawing.Point(81, 61)
        Me.M62.Name = "M62"
        Me.M62.Size = New System.Drawing.Size(15, 15)
        Me.M62.TabIndex = 103
        '
        'M52
        '
        Me.M52.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M52.Location = New System.Drawing.Point(66, 61)
        Me.M52.Name = "M52"
        Me.M52.Size = New System.Drawing.Size(15, 15)
        Me.M52.TabIndex = 102
        '
        'M42
        '
        Me.M42.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M42.Location = New System.Drawing.Point(51, 61)
        Me.M42.Name = "M42"
        Me.M42.Size = New System.Drawing.Size(15, 15)
        Me.M42.TabIndex = 101
        '
        'M32
        '
        Me.M32.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M32.Location = New System.Drawing.Point(36, 61)
        Me.M32.Name = "M32"
        Me.M32.Size = New System.Drawing.Size(15, 15)
        Me.M32.TabIndex = 100
        '
        'M22
        '
        Me.M22.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M22.Location = New System.Drawing.Point(21, 61)
        Me.M22.Name = "M22"
        Me.M22.Size = New System.Drawing.Size(15, 15)
        Me.M22.TabIndex = 99
        '
        'M12
        '
        Me.M12.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M12.Location = New System.Drawing.Point(6, 61)
        Me.M12.Name = "M12"
        Me.M12.Size = New System.Drawing.Size(15, 15)
        Me.M12.TabIndex = 98
        '
        'M244
        '
        Me.M244.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M244.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M244.Location = New System.Drawing.Point(351, 46)
        Me.M244.Name = "M244"
        Me.M244.Size = New System.Drawing.Size(15, 15)
        Me.M244.TabIndex = 97
        '
        'M234
        '
        Me.M234.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M234.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M234.Location = New System.Drawing.Point(336, 46)
        Me.M234.Name = "M234"
        Me.M234.Size = New System.Drawing.Size(15, 15)
        Me.M234.TabIndex = 96
        '
        'M224
        '
        Me.M224.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.M224.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M224.Location = New System.Drawing.Point(321, 46)
        Me.M224.Name = "M224"
        Me.M224.Size = New System.Drawing.Size(15, 15)
        Me.M224.TabIndex = 95
        '
        'M214
        '
        Me.M214.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M214.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M214.Location = New System.Drawing.Point(306, 46)
        Me.M214.Name = "M214"
        Me.M214.Size = New System.Drawing.Size(15, 15)
        Me.M214.TabIndex = 94
        '
        'M204
        '
        Me.M204.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M204.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M204.Location = New System.Drawing.Point(291, 46)
        Me.M204.Name = "M204"
        Me.M204.Size = New System.Drawing.Size(15, 15)
        Me.M204.TabIndex = 93
        '
        'M194
        '
        Me.M194.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M194.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M194.Location = New System.Drawing.Point(276, 46)
        Me.M194.Name = "M194"
        Me.M194.Size = New System.Drawing.Size(15, 15)
        Me.M194.TabIndex = 92
        '
        'M184
        '
        Me.M184.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M184.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M184.Location = New System.Drawing.Point(261, 46)
        Me.M184.Name = "M184"
        Me.M184.Size = New System.Drawing.Size(15, 15)
        Me.M184.TabIndex = 91
        '
        'M174
        '
        Me.M174.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M174.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M174.Location = New System.Drawing.Point(246, 46)
        Me.M174.Name = "M174"
        Me.M174.Size = New System.Drawing.Size(15, 15)
        Me.M174.TabIndex = 90
        '
        'M164
        '
        Me.M164.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M164.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M164.Location = New System.Drawing.Point(231, 46)
        Me.M164.Name = "M164"
        Me.M164.Size = New System.Drawing.Size(15, 15)
        Me.M164.TabIndex = 89
        '
        'M154
        '
        Me.M154.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M154.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M154.Location = New System.Drawing.Point(216, 46)
        Me.M154.Name = "M154"
        Me.M154.Size = New System.Drawing.Size(15, 15)
        Me.M154.TabIndex = 88
        '
        'M144
        '
        Me.M144.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M144.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M144.Location = New System.Drawing.Point(201, 46)
        Me.M144.Name = "M144"
        Me.M144.Size = New System.Drawing.Size(15, 15)
        Me.M144.TabIndex = 87
        '
        'M134
        '
        Me.M134.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.M134.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M134.Location = New System.Drawing.Point(186, 46)
        Me.M134.Name = "M134"
        Me.M134.Size = New System.Drawing.Size(15, 15)
        Me.M134.TabIndex = 86
        '
        'M124
        '
        Me.M124.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.M124.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M124.Location = New System.Drawing.Point(171, 46)
        Me.M124.Name = "M124"
        Me.M124.Size = New System.Drawing.Size(15, 15)
        Me.M124.TabIndex = 85
        '
        'M114
        '
        Me.M114.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M114.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M114.Location = New System.Drawing.Point(156, 46)
        Me.M114.Name = "M114"
        Me.M114.Size = New System.Drawing.Size(15, 15)
        Me.M114.TabIndex = 84
        '
        'M104
        '
        Me.M104.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M104.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M104.Location = New System.Drawing.Point(141, 46)
        Me.M104.Name = "M104"
        Me.M104.Size = New System.Drawing.Size(15, 15)
        Me.M104.TabIndex = 83
        '
        'M94
        '
        Me.M94.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M94.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M94.Location = New System.Drawing.Point(126, 46)
        Me.M94.Name = "M94"
        Me.M94.Size = New System.Drawing.Size(15, 15)
        Me.M94.TabIndex = 82
        '
        'M84
        '
        Me.M84.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M84.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M84.Location = New System.Drawing.Point(111, 46)
        Me.M84.Name = "M84"
        Me.M84.Size = New System.Drawing.Size(15, 15)
        Me.M84.TabIndex = 81
        '
        'M74
        '
        Me.M74.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M74.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M74.Location = New System.Drawing.Point(96, 46)
        Me.M74.Name = "M74"
        Me.M74.Size = New System.Drawing.Size(15, 15)
        Me.M74.TabIndex = 80
        '
        'M64
        '
        Me.M64.BackColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M64.Location = New System.Drawing.Point(81, 46)
        Me.M64.Name = "M64"
        Me.M64.Size = New System.Drawing.Size(15, 15)
        Me.M64.TabIndex = 79
        '
        'M54
        '
        Me.M54.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M54.Location = New System.Drawing.Point(66, 46)
        Me.M54.Name = "M54"
        Me.M54.Size = New System.Drawing.Size(15, 15)
        Me.M54.TabIndex = 78
        '
        'M44
        '
        Me.M44.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M44.Location = New System.Drawing.Point(51, 46)
        Me.M44.Name = "M44"
        Me.M44.Size = New System.Drawing.Size(15, 15)
        Me.M44.TabIndex = 77
        '
        'M34
        '
        Me.M34.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M34.Location = New System.Drawing.Point(36, 46)
        Me.M34.Name = "M34"
        Me.M34.Size = New System.Drawing.Size(15, 15)
        Me.M34.TabIndex = 76
        '
        'M24
        '
        Me.M24.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M24.Location = New System.Drawing.Point(21, 46)
        Me.M24.Name = "M24"
        Me.M24.Size = New System.Drawing.Size(15, 15)
        Me.M24.TabIndex = 75
        '
        'M14
        '
        Me.M14.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M14.Location = New System.Drawing.Point(6, 46)
        Me.M14.Name = "M14"
        Me.M14.Size = New System.Drawing.Size(15, 15)
        Me.M14.TabIndex = 74
        '
        'M246
        '
        Me.M246.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.M246.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M246.Location = New System.Drawing.Point(351, 31)
        Me.M246.Name = "M246"
        Me.M246.Size = New System.Drawing.Size(15, 15)
        Me.M246.TabIndex = 73
        '
        'M236
        '
        Me.M236.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M236.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M236.Location = New System.Drawing.Point(336, 31)
        Me.M236.Name = "M236"
        Me.M236.Size = New System.Drawing.Size(15, 15)
        Me.M236.TabIndex = 72
        '
        'M226
        '
        Me.M226.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.M226.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M226.Location = New System.Drawing.Point(321, 31)
        Me.M226.Name = "M226"
        Me.M226.Size = New System.Drawing.Size(15, 15)
        Me.M226.TabIndex = 71
        '
        'M216
        '
        Me.M216.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M216.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M216.Location = New System.Drawing.Point(306, 31)
        Me.M216.Name = "M216"
        Me.M216.Size = New System.Drawing.Size(15, 15)
        Me.M216.TabIndex = 70
        '
        'M206
        '
        Me.M206.BackColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M206.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M206.Location = New System.Drawing.Point(291, 31)
        Me.M206.Name = "M206"
        Me.M206.Size = New System.Drawing.Size(15, 15)
        Me.M206.TabIndex = 69
        '
        'M196
        '
        Me.M196.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M196.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M196.Location = New System.Drawing.Point(276, 31)
        Me.M196.Name = "M196"
        Me.M196.Size = New System.Drawing.Size(15, 15)
        Me.M196.TabIndex = 68
        '
        'M186
        '
        Me.M186.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M186.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M186.Location = New System.Drawing.Point(261, 31)
        Me.M186.Name = "M186"
        Me.M186.Size = New System.Drawing.Size(15, 15)
        Me.M186.TabIndex = 67
        '
        'M176
        '
        Me.M176.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M176.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M176.Location = New System.Drawing.Point(246, 31)
        Me.M176.Name = "M176"
        Me.M176.Size = New System.Drawing.Size(15, 15)
        Me.M176.TabIndex = 66
        '
        'M166
        '
        Me.M166.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M166.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M166.Location = New System.Drawing.Point(231, 31)
        Me.M166.Name = "M166"
        Me.M166.Size = New System.Drawing.Size(15, 15)
        Me.M166.TabIndex = 65
        '
        'M156
        '
        Me.M156.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M156.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M156.Location = New System.Drawing.Point(216, 31)
        Me.M156.Name = "M156"
        Me.M156.Size = New System.Drawing.Size(15, 15)
        Me.M156.TabIndex = 64
        '
        'M146
        '
        Me.M146.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M146.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M146.Location = New System.Drawing.Point(201, 31)
        Me.M146.Name = "M146"
        Me.M146.Size = New System.Drawing.Size(15, 15)
        Me.M146.TabIndex = 63
        '
        'M136
        '
        Me.M136.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M136.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M136.Location = New System.Drawing.Point(186, 31)
        Me.M136.Name = "M136"
        Me.M136.Size = New System.Drawing.Size(15, 15)
        Me.M136.TabIndex = 62
        '
        'M126
        '
        Me.M126.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.M126.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M126.Location = New System.Drawing.Point(171, 31)
        Me.M126.Name = "M126"
        Me.M126.Size = New System.Drawing.Size(15, 15)
        Me.M126.TabIndex = 61
        '
        'M116
        '
        Me.M116.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M116.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M116.Location = New System.Drawing.Point(156, 31)
        Me.M116.Name = "M116"
        Me.M116.Size = New System.Drawing.Size(15, 15)
        Me.M116.TabIndex = 60
        '
        'M106
        '
        Me.M106.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.M106.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M106.Location = New System.Drawing.Point(141, 31)
        Me.M106.Name = "M106"
        Me.M106.Size = New System.Drawing.Size(15, 15)
        Me.M106.TabIndex = 59
        '
        'M96
        '
        Me.M96.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M96.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M96.Location = New System.Drawing.Point(126, 31)
        Me.M96.Name = "M96"
        Me.M96.Size = New System.Drawing.Size(15, 15)
        Me.M96.TabIndex = 58
        '
        'M86
        '
        Me.M86.BackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M86.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M86.Location = New System.Drawing.Point(111, 31)
        Me.M86.Name = "M86"
        Me.M86.Size = New System.Drawing.Size(15, 15)
        Me.M86.TabIndex = 57
        '
        'M76
        '
        Me.M76.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M76.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M76.Location = New System.Drawing.Point(96, 31)
        Me.M76.Name = "M76"
        Me.M76.Size = New System.Drawing.Size(15, 15)
        Me.M76.TabIndex = 56
        '
        'M66
        '
        Me.M66.BackColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M66.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M66.Location = New System.Drawing.Point(81, 31)
        Me.M66.Name = "M66"
        Me.M66.Size = New System.Drawing.Size(15, 15)
        Me.M66.TabIndex = 55
        '
        'M56
        '
        Me.M56.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M56.Location = New System.Drawing.Point(66, 31)
        Me.M56.Name = "M56"
        Me.M56.Size = New System.Drawing.Size(15, 15)
        Me.M56.TabIndex = 54
        '
        'M46
        '
        Me.M46.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M46.Location = New System.Drawing.Point(51, 31)
        Me.M46.Name = "M46"
        Me.M46.Size = New System.Drawing.Size(15, 15)
        Me.M46.TabIndex = 53
        '
        'M36
        '
        Me.M36.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M36.Location = New System.Drawing.Point(36, 31)
        Me.M36.Name = "M36"
        Me.M36.Size = New System.Drawing.Size(15, 15)
        Me.M36.TabIndex = 52
        '
        'M26
        '
        Me.M26.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M26.Location = New System.Drawing.Point(21, 31)
        Me.M26.Name = "M26"
        Me.M26.Size = New System.Drawing.Size(15, 15)
        Me.M26.TabIndex = 51
        '
        'M16
        '
        Me.M16.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M16.Location = New System.Drawing.Point(6, 31)
        Me.M16.Name = "M16"
        Me.M16.Size = New System.Drawing.Size(15, 15)
        Me.M16.TabIndex = 50
        '
        'M248
        '
        Me.M248.BackColor = System.Drawing.Color.Black
        Me.M248.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M248.Location = New System.Drawing.Point(351, 16)
        Me.M248.Name = "M248"
        Me.M248.Size = New System.Drawing.Size(15, 15)
        Me.M248.TabIndex = 49
        '
        'M238
        '
        Me.M238.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M238.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M238.Location = New System.Drawing.Point(336, 16)
        Me.M238.Name = "M238"
        Me.M238.Size = New System.Drawing.Size(15, 15)
        Me.M238.TabIndex = 48
        '
        'M228
        '
        Me.M228.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.M228.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M228.Location = New System.Drawing.Point(321, 16)
        Me.M228.Name = "M228"
        Me.M228.Size = New System.Drawing.Size(15, 15)
        Me.M228.TabIndex = 47
        '
        'M218
        '
        Me.M218.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M218.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M218.Location = New System.Drawing.Point(306, 16)
        Me.M218.Name = "M218"
        Me.M218.Size = New System.Drawing.Size(15, 15)
        Me.M218.TabIndex = 46
        '
        'M208
        '
        Me.M208.BackColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M208.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M208.Location = New System.Drawing.Point(291, 16)
        Me.M208.Name = "M208"
        Me.M208.Size = New System.Drawing.Size(15, 15)
        Me.M208.TabIndex = 45
        '
        'M198
        '
        Me.M198.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M198.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M198.Location = New System.Drawing.Point(276, 16)
        Me.M198.Name = "M198"
        Me.M198.Size = New System.Drawing.Size(15, 15)
        Me.M198.TabIndex = 44
        '
        'M188
        '
        Me.M188.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M188.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M188.Location = New System.Drawing.Point(261, 16)
        Me.M188.Name = "M188"
        Me.M188.Size = New System.Drawing.Size(15, 15)
        Me.M188.TabIndex = 43
        '
        'M178
        '
        Me.M178.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M178.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M178.Location = New System.Drawing.Point(246, 16)
        Me.M178.Name = "M178"
        Me.M178.Size = New System.Drawing.Size(15, 15)
        Me.M178.TabIndex = 42
        '
        'M168
        '
        Me.M168.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(19, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M168.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M168.Location = New System.Drawing.Point(231, 16)
        Me.M168.Name = "M168"
        Me.M168.Size = New System.Drawing.Size(15, 15)
        Me.M168.TabIndex = 41
        '
        'M158
        '
        Me.M158.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M158.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M158.Location = New System.Drawing.Point(216, 16)
        Me.M158.Name = "M158"
        Me.M158.Size = New System.Drawing.Size(15, 15)
        Me.M158.TabIndex = 40
        '
        'M148
        '
        Me.M148.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M148.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M148.Location = New System.Drawing.Point(201, 16)
        Me.M148.Name = "M148"
        Me.M148.Size = New System.Drawing.Size(15, 15)
        Me.M148.TabIndex = 39
        '
        'M138
        '
        Me.M138.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.M138.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M138.Location = New System.Drawing.Point(186, 16)
        Me.M138.Name = "M138"
        Me.M138.Size = New System.Drawing.Size(15, 15)
        Me.M138.TabIndex = 38
        '
        'M128
        '
        Me.M128.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(57, Byte), Integer))
        Me.M128.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M128.Location = New System.Drawing.Point(171, 16)
        Me.M128.Name = "M128"
        Me.M128.Size = New System.Drawing.Size(15, 15)
        Me.M128.TabIndex = 37
        '
        'M118
        '
        Me.M118.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.M118.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M118.Location = New System.Drawing.Point(156, 16)
        Me.M118.Name = "M118"
        Me.M118.Size = New System.Drawing.Size(15, 15)
        Me.M118.TabIndex = 36
        '
        'M108
        '
        Me.M108.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(19, Byte), Integer))
        Me.M108.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M108.Location = New System.Drawing.Point(141, 16)
        Me.M108.Name = "M108"
        Me.M108.Size = New System.Drawing.Size(15, 15)
        Me.M108.TabIndex = 35
        '
        'M98
        '
        Me.M98.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M98.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M98.Location = New System.Drawing.Point(126, 16)
        Me.M98.Name = "M98"
        Me.M98.Size = New System.Drawing.Size(15, 15)
        Me.M98.TabIndex = 34
        '
        'M88
        '
        Me.M88.BackColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M88.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M88.Location = New System.Drawing.Point(111, 16)
        Me.M88.Name = "M88"
        Me.M88.Size = New System.Drawing.Size(15, 15)
        Me.M88.TabIndex = 33
        '
        'M78
        '
        Me.M78.BackColor = System.Drawing.Color.FromArgb(CType(CType(38, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M78.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M78.Location = New System.Drawing.Point(96, 16)
        Me.M78.Name = "M78"
        Me.M78.Size = New System.Drawing.Size(15, 15)
        Me.M78.TabIndex = 32
        '
        'M68
        '
        Me.M68.BackColor = System.Drawing.Color.FromArgb(CType(CType(57, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M68.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M68.Location = New System.Drawing.Point(81, 16)
        Me.M68.Name = "M68"
        Me.M68.Size = New System.Drawing.Size(15, 15)
        Me.M68.TabIndex = 31
        '
        'M58
        '
        Me.M58.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M58.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M58.Location = New System.Drawing.Point(66, 16)
        Me.M58.Name = "M58"
        Me.M58.Size = New System.Drawing.Size(15, 15)
        Me.M58.TabIndex = 30
        '
        'M48
        '
        Me.M48.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M48.Location = New System.Drawing.Point(51, 16)
        Me.M48.Name = "M48"
        Me.M48.Size = New System.Drawing.Size(15, 15)
        Me.M48.TabIndex = 29
        '
        'M38
        '
        Me.M38.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M38.Location = New System.Drawing.Point(36, 16)
        Me.M38.Name = "M38"
        Me.M38.Size = New System.Drawing.Size(15, 15)
        Me.M38.TabIndex = 28
        '
        'M28
        '
        Me.M28.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(19, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M28.Location = New System.Drawing.Point(21, 16)
        Me.M28.Name = "M28"
        Me.M28.Size = New System.Drawing.Size(15, 15)
        Me.M28.TabIndex = 27
        '
        'M18
        '
        Me.M18.BackColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M18.Location = New System.Drawing.Point(6, 16)
        Me.M18.Name = "M18"
        Me.M18.Size = New System.Drawing.Size(15, 15)
        Me.M18.TabIndex = 26
        '
        'M240
        '
        Me.M240.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M240.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M240.Location = New System.Drawing.Point(351, 76)
        Me.M240.Name = "M240"
        Me.M240.Size = New System.Drawing.Size(15, 15)
        Me.M240.TabIndex = 25
        '
        'M230
        '
        Me.M230.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.M230.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M230.Location = New System.Drawing.Point(336, 76)
        Me.M230.Name = "M230"
        Me.M230.Size = New System.Drawing.Size(15, 15)
        Me.M230.TabIndex = 24
        '
        'M220
        '
        Me.M220.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.M220.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M220.Location = New System.Drawing.Point(321, 76)
        Me.M220.Name = "M220"
        Me.M220.Size = New System.Drawing.Size(15, 15)
        Me.M220.TabIndex = 23
        '
        'M210
        '
        Me.M210.BackColor = System.Drawing.Color.Fuchsia
        Me.M210.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M210.Location = New System.Drawing.Point(306, 76)
        Me.M210.Name = "M210"
        Me.M210.Size = New System.Drawing.Size(15, 15)
        Me.M210.TabIndex = 22
        '
        'M200
        '
        Me.M200.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M200.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M200.Location = New System.Drawing.Point(291, 76)
        Me.M200.Name = "M200"
        Me.M200.Size = New System.Drawing.Size(15, 15)
        Me.M200.TabIndex = 21
        '
        'M190
        '
        Me.M190.BackColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M190.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M190.Location = New System.Drawing.Point(276, 76)
        Me.M190.Name = "M190"
        Me.M190.Size = New System.Drawing.Size(15, 15)
        Me.M190.TabIndex = 20
        '
        'M180
        '
        Me.M180.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M180.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M180.Location = New System.Drawing.Point(261, 76)
        Me.M180.Name = "M180"
        Me.M180.Size = New System.Drawing.Size(15, 15)
        Me.M180.TabIndex = 19
        '
        'M170
        '
        Me.M170.BackColor = System.Drawing.Color.Blue
        Me.M170.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M170.Location = New System.Drawing.Point(246, 76)
        Me.M170.Name = "M170"
        Me.M170.Size = New System.Drawing.Size(15, 15)
        Me.M170.TabIndex = 18
        '
        'M160
        '
        Me.M160.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M160.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M160.Location = New System.Drawing.Point(231, 76)
        Me.M160.Name = "M160"
        Me.M160.Size = New System.Drawing.Size(15, 15)
        Me.M160.TabIndex = 17
        '
        'M150
        '
        Me.M150.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.M150.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M150.Location = New System.Drawing.Point(216, 76)
        Me.M150.Name = "M150"
        Me.M150.Size = New System.Drawing.Size(15, 15)
        Me.M150.TabIndex = 16
        '
        'M140
        '
        Me.M140.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.M140.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M140.Location = New System.Drawing.Point(201, 76)
        Me.M140.Name = "M140"
        Me.M140.Size = New System.Drawing.Size(15, 15)
        Me.M140.TabIndex = 15
        '
        'M130
        '
        Me.M130.BackColor = System.Drawing.Color.Cyan
        Me.M130.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M130.Location = New System.Drawing.Point(186, 76)
        Me.M130.Name = "M130"
        Me.M130.Size = New System.Drawing.Size(15, 15)
        Me.M130.TabIndex = 14
        '
        'M120
        '
        Me.M120.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.M120.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M120.Location = New System.Drawing.Point(171, 76)
        Me.M120.Name = "M120"
        Me.M120.Size = New System.Drawing.Size(15, 15)
        Me.M120.TabIndex = 13
        '
        'M110
        '
        Me.M110.BackColor = System.Drawing.Color.SpringGreen
        Me.M110.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M110.Location = New System.Drawing.Point(156, 76)
        Me.M110.Name = "M110"
        Me.M110.Size = New System.Drawing.Size(15, 15)
        Me.M110.TabIndex = 12
        '
        'M100
        '
        Me.M100.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.M100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M100.Location = New System.Drawing.Point(141, 76)
        Me.M100.Name = "M100"
        Me.M100.Size = New System.Drawing.Size(15, 15)
        Me.M100.TabIndex = 11
        '
        'M90
        '
        Me.M90.BackColor = System.Drawing.Color.Lime
        Me.M90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M90.Location = New System.Drawing.Point(126, 76)
        Me.M90.Name = "M90"
        Me.M90.Size = New System.Drawing.Size(15, 15)
        Me.M90.TabIndex = 10
        '
        'M80
        '
        Me.M80.BackColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M80.Location = New System.Drawing.Point(111, 76)
        Me.M80.Name = "M80"
        Me.M80.Size = New System.Drawing.Size(15, 15)
        Me.M80.TabIndex = 9
        '
        'M70
        '
        Me.M70.BackColor = System.Drawing.Color.Chartreuse
        Me.M70.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M70.Location = New System.Drawing.Point(96, 76)
        Me.M70.Name = "M70"
        Me.M70.Size = New System.Drawing.Size(15, 15)
        Me.M70.TabIndex = 8
        '
        'M60
        '
        Me.M60.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M60.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M60.Location = New System.Drawing.Point(81, 76)
        Me.M60.Name = "M60"
        Me.M60.Size = New System.Drawing.Size(15, 15)
        Me.M60.TabIndex = 7
        '
        'M50
        '
        Me.M50.BackColor = System.Drawing.Color.Yellow
        Me.M50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M50.Location = New System.Drawing.Point(66, 76)
        Me.M50.Name = "M50"
        Me.M50.Size = New System.Drawing.Size(15, 15)
        Me.M50.TabIndex = 6
        '
        'M40
        '
        Me.M40.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M40.Location = New System.Drawing.Point(51, 76)
        Me.M40.Name = "M40"
        Me.M40.Size = New System.Drawing.Size(15, 15)
        Me.M40.TabIndex = 5
        '
        'M30
        '
        Me.M30.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M30.Location = New System.Drawing.Point(36, 76)
        Me.M30.Name = "M30"
        Me.M30.Size = New System.Drawing.Size(15, 15)
        Me.M30.TabIndex = 4
        '
        'M20
        '
        Me.M20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(63, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.M20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M20.Location = New System.Drawing.Point(21, 76)
        Me.M20.Name = "M20"
        Me.M20.Size = New System.Drawing.Size(15, 15)
        Me.M20.TabIndex = 3
        '
        'M10
        '
        Me.M10.BackColor = System.Drawing.Color.Red
        Me.M10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M10.Location = New System.Drawing.Point(6, 76)
        Me.M10.Name = "M10"
        Me.M10.Size = New System.Drawing.Size(15, 15)
        Me.M10.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(221, 252)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(79, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "&Chấp nhận"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.M254)
        Me.GroupBox2.Controls.Add(Me.M251)
        Me.GroupBox2.Controls.Add(Me.M255)
        Me.GroupBox2.Controls.Add(Me.M253)
        Me.GroupBox2.Controls.Add(Me.M252)
        Me.GroupBox2.Controls.Add(Me.M250)
        Me.GroupBox2.Location = New System.Drawing.Point(212, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(134, 38)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Màu sáng tối"
        '
        'M254
        '
        Me.M254.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.M254.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M254.Location = New System.Drawing.Point(87, 14)
        Me.M254.Name = "M254"
        Me.M254.Size = New System.Drawing.Size(20, 20)
        Me.M254.TabIndex = 37
        '
        'M251
        '
        Me.M251.BackColor = System.Drawing.Color.FromArgb(CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer), CType(CType(118, Byte), Integer))
        Me.M251.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M251.Location = New System.Drawing.Point(27, 14)
        Me.M251.Name = "M251"
        Me.M251.Size = New System.Drawing.Size(20, 20)
        Me.M251.TabIndex = 34
        '
        'M255
        '
        Me.M255.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.M255.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M255.Location = New System.Drawing.Point(107, 14)
        Me.M255.Name = "M255"
        Me.M255.Size = New System.Drawing.Size(20, 20)
        Me.M255.TabIndex = 33
        '
        'M253
        '
        Me.M253.BackColor = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(187, Byte), Integer))
        Me.M253.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M253.Location = New System.Drawing.Point(67, 14)
        Me.M253.Name = "M253"
        Me.M253.Size = New System.Drawing.Size(20, 20)
        Me.M253.TabIndex = 32
        '
        'M252
        '
        Me.M252.BackColor = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(152, Byte), Integer))
        Me.M252.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M252.Location = New System.Drawing.Point(47, 14)
        Me.M252.Name = "M252"
        Me.M252.Size = New System.Drawing.Size(20, 20)
        Me.M252.TabIndex = 31
        '
        'M250
        '
        Me.M250.BackColor = System.Drawing.Color.FromArgb(CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(84, Byte), Integer))
        Me.M250.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.M250.Location = New System.Drawing.Point(7, 14)
        Me.M250.Name = "M250"
        Me.M250.Size = New System.Drawing.Size(20, 20)
        Me.M250.TabIndex = 30
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(306, 252)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(79, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "&Bỏ qua"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Màu chọn"
        '
        'txtmauchon
        '
        Me.txtmauchon.Location = New System.Drawing.Point(75, 253)
        Me.txtmauchon.Name = "txtmauchon"
        Me.txtmauchon.Size = New System.Drawing.Size(44, 20)
        Me.txtmauchon.TabIndex = 7
        '
        'lbmauchon
        '
        Me.lbmauchon.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.lbmauchon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbmauchon.Location = New System.Drawing.Point(124, 253)
        Me.lbmauchon.Name = "lbmauchon"
        Me.lbmauchon.Size = New System.Drawing.Size(20, 20)
        Me.lbmauchon.TabIndex = 34
        '
        'frmChonmau
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 284)
        Me.Controls.Add(Me.lbmauchon)
        Me.Controls.Add(Me.txtmauchon)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChonmau"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chọn màu"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
