' Routes the embedded Draw control's keyboard and mouse events and the form's menu clicks. Most
' menu handlers pass a fixed command number to Draw.Execute. Mouse-down and mouse-up rebuild the
' control's numbered context menus. LENH is a shared value that this form only tests and resets;
' it marks which pick a sibling form is waiting for. A matching left-button release copies the
' clicked coordinates or refreshes the view, usually clears LENH and brings that form back. Point
' data read from a text file goes into the shared dinh array, and the open and save handlers keep
' the window title in step with Draw's current file name.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any key pressed while a pick is pending abandons it. LENH drops to 0, so the next mouse-up
    ''' matches no branch. The Escape keystroke is sent with wait set to True, so it is processed
    ''' before this handler goes on.
    ''' </summary>
    Private Sub Draw_KeyDownEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxVECAD_OCXLib._DVecadEvents_KeyDownEvent) Handles Draw.KeyDownEvent
        If LENH <> 0 Then
            LENH = 0
            VB6.SendKeys("{ESC}", True)
        End If
        ' bCtrl and bShift arrive as integers, so both must equal 1. Ctrl+Shift with any key then
        ' runs 411, the same number mnuSnapOption_Click runs.
        If eventArgs.bCtrl = 1 And eventArgs.bShift = 1 Then
            Draw.Execute(411)
        End If


    End Sub

    ''' <summary>
    ''' Menus 3, 4, 5, 6 and 1 are rebuilt on every button press, so changes to their entries belong
    ''' here. The second MenuAdd argument is the command number an entry triggers. Several match the
    ''' numbers the menu handlers below pass to Draw.Execute, such as 102, 111, 301, 302, 306 and
    ''' 951.
    ''' </summary>
    Private Sub Draw_MouseDownEvent(ByVal eventSender As System.Object, ByVal e As AxVECAD_OCXLib._DVecadEvents_MouseDownEvent) Handles Draw.MouseDownEvent
        Dim ang As Double
        If LENH = 51 Then
            ang = 0
        End If
        ' Each menu is cleared before it is refilled, so repeated presses do not pile up duplicate
        ' entries. Entries appear in the order they are added, and the "-" items carry command 0.
        Draw.MenuClear(3)
        Draw.MenuAdd(3, "LÊy l¹i lÖnh tr­íc", 913)
        Draw.MenuAdd(3, "-", 0)
        Draw.MenuAdd(3, "Phãng to toµn b¶n vÏ", 102)
        Draw.MenuAdd(3, "Phãng to theo cöa sæ", 106)
        Draw.MenuAdd(3, "Quay l¹i thu phãng tr­íc", 105)
        Draw.MenuAdd(3, "-", 0)
        Draw.MenuAdd(3, "Quay l¹i ®èi t­îng tr­íc  ", 301)
        Draw.MenuAdd(3, "LÊy l¹i ®èi t­îng", 302)
        Draw.MenuAdd(3, "Di chuyÓn b¶n vÏ", 111)
        Draw.MenuAdd(3, "Thuéc tÝnh ®èi t­îng", 306)
        Draw.MenuAdd(3, "-", 0)
        Draw.MenuAdd(3, "Tïy chän", 951)

        ' Menus 4, 5 and 6 each keep their numbers in their own block: 261-267, 271-275 and
        ' 281-284.
        Draw.MenuClear(4)
        Draw.MenuAdd(4, "ChÊp nhËn", 261)
        Draw.MenuAdd(4, "§ãng l¹i", 262)
        Draw.MenuAdd(4, " VÏ chÕ ®é Polygone", 263)
        Draw.MenuAdd(4, "-", 0)
        Draw.MenuAdd(4, "VÏ chÕ ®é ®­êng th¼ng", 267)
        Draw.MenuAdd(4, "VÏ chÕ ®é cung trßn", 266)
        Draw.MenuAdd(4, "Trë l¹i lÇn vÏ tr­íc", 265)
        Draw.MenuAdd(4, "-", 0)
        Draw.MenuAdd(4, "Bá lÖnh", 264)

        Draw.MenuClear(5)
        Draw.MenuAdd(5, "ChÊp nhËn", 271)
        Draw.MenuAdd(5, "§ãng l¹i", 272)
        Draw.MenuAdd(5, "VÏ chÕ ®é Polygone", 273)
        Draw.MenuAdd(5, "Trë l¹i lÇn vÏ tr­íc", 275)
        Draw.MenuAdd(5, "-", 0)
        Draw.MenuAdd(5, "Bá lÖnh ", 274)

        Draw.MenuClear(6)
        Draw.MenuAdd(6, "ChÊp nhËn", 281)
        Draw.MenuAdd(6, "§ãng l¹i", 282)
        Draw.MenuAdd(6, "Trë l¹i lÇn vÏ tr­íc", 284)
        Draw.MenuAdd(6, "-", 0)
        Draw.MenuAdd(6, "Bá lÖnh ", 283)

        ' Menu 1 repeats 102 and 111 from menu 3, so those two commands are reachable from either
        ' menu.
        Draw.MenuClear(1)
        Draw.MenuAdd(1, "Tho¸t", 904)
        Draw.MenuAdd(1, "In Ên", 902)
        Draw.MenuAdd(1, "-", 0)
        Draw.MenuAdd(1, "Toµn b¶n vÏ", 102)
        Draw.MenuAdd(1, "Thu phãng", 107)
        Draw.MenuAdd(1, "Di chuyÓn", 111)

    End Sub
    ''' <summary>
    ''' Menu 2 is rebuilt on every release, before the dispatch below runs. Its numbers 311-318, 306
    ''' and 257 are the ones the modify, properties and create-block handlers run. A left release
    ''' (button 1) is then matched against LENH. At most one branch acts per release: each branch
    ''' tests a different value, and the branches that reset set LENH to 0, which no branch tests.
    ''' </summary>
    Private Sub Draw_MouseUpEvent(ByVal Sender As System.Object, ByVal e As AxVECAD_OCXLib._DVecadEvents_MouseUpEvent) Handles Draw.MouseUpEvent
        Draw.MenuClear(2)
        Draw.MenuAdd(2, "Lµm s¹ch", 911)
        Draw.MenuAdd(2, "Thuéc tÝnh ®èi t­îng", 306)
        Draw.MenuAdd(2, "-", 0)
        Draw.MenuAdd(2, "Sao chÐp ®èi t­îng", 312)
        Draw.MenuAdd(2, "Di chuyÓn ®èi t­îng", 313)
        Draw.MenuAdd(2, "Quay ®èi t­îng", 314)
        Draw.MenuAdd(2, "Co d·n ®èi t­îng", 315)
        Draw.MenuAdd(2, "LÊy ®èi xøng ®èi t­îng", 316)
        Draw.MenuAdd(2, "Ph¸ vì ®èi t­îng", 317)
        Draw.MenuAdd(2, "GhÐp ®èi t­îng", 318)
        Draw.MenuAdd(2, "Xo¸ ®èi t­îng", 311)
        Draw.MenuAdd(2, "T¹o Block", 257)
        Dim ang, d As Double
        Dim c, ts As Integer
        Dim x, y As Double
        Dim s() As String
        ' Common pattern: run 911, clear LENH, then raise the waiting form. Setting TopMost to
        ' True and then False brings the form to the front without leaving it above other windows.
        ' Normal restores it if it was minimised.
        If (LENH = 52 And e.button = 1) Then
            Draw.Execute(911)
            LENH = 0
            frmTapdiem.TopMost = True
            frmTapdiem.TopMost = False
            frmTapdiem.WindowState = FormWindowState.Normal
        End If
        If LENH = 11 And e.button = 1 Then
            Draw.Execute(911)
            LENH = 0
            frmTIN.TopMost = True
            frmTIN.TopMost = False
            frmTIN.WindowState = FormWindowState.Normal
        End If
        ' Unlike the branch for 11, this one restores frmTIN without the TopMost toggle, so the
        ' form is un-minimised but not pulled to the front.
        If LENH = 10 And e.button = 1 Then
            LENH = 0
            Draw.Execute(911)
            frmTIN.WindowState = FormWindowState.Normal
        End If
        'lệnh xem chi tiết lưới
        If LENH = 3 And e.button = 1 Then
            ' LENH stays at 3 here, so every later left release runs 911 and 501 again until a key
            ' press or other code clears it.
            Draw.Execute(911)
            Draw.Execute(501)
        End If

        ' Values 31, 32 and 33 behave identically. Each clears LENH, runs 911 and restores
        ' frmKhoiluong.
        If LENH = 31 And e.button = 1 Then
            LENH = 0
            Draw.Execute(911)
            frmKhoiluong.WindowState = FormWindowState.Normal
        End If
        If LENH = 32 And e.button = 1 Then
            LENH = 0
            Draw.Execute(911)
            frmKhoiluong.WindowState = FormWindowState.Normal
        End If
        If LENH = 33 And e.button = 1 Then
            LENH = 0
            Draw.Execute(911)
            frmKhoiluong.WindowState = FormWindowState.Normal
        End If
        If LENH = 20 And e.button = 1 Then
            ' The form's X receives the drawing y and its Y the drawing x, the same swap the
            ' status bar uses. Format "0" rounds to whole units. For example, a click at xdwg
            ' 1200.4, ydwg 560.6 writes Xmin "561" and Ymin "1200". Value 20 fills the minimum
            ' corner and 21 the maximum corner, one click each.
            frmKhungBD.txtXmin.Text = Format$(e.ydwg, "0")
            frmKhungBD.txtYmin.Text = Format$(e.xdwg, "0")
            Draw.Execute(911)
            LENH = 0
            frmKhungBD.WindowState = FormWindowState.Normal
        End If
        If LENH = 21 And e.button = 1 Then
            frmKhungBD.txtXmax.Text = Format$(e.ydwg, "0")
            frmKhungBD.txtYmax.Text = Format$(e.xdwg, "0")

            Draw.Execute(911)
            LENH = 0
            frmKhungBD.WindowState = FormWindowState.Normal
        End If

        If LENH = 30 And e.button = 1 Then
            ' This is a two-click bearing. dong is a string, and & appends the character "1" on
            ' each click. The first click ("1") stores the start point to three decimals. The
            ' second ("11") computes the bearing. A third ("111") matches neither test, and LENH
            ' is not cleared here. dong is also the line buffer of mnuDoctoadotutep_Click, so the
            ' count depends on its value when this command starts.
            dong = dong & 1
            If dong = "1" Then
                frmKhoiluong.txtXmin.Text = Format$(e.ydwg, "0.000")
                frmKhoiluong.txtYmin.Text = Format$(e.xdwg, "0.000")
            End If
            If dong = "11" Then
                ' The offsets are taken from the start point as read back from the text boxes, so
                ' it is already rounded to three decimals. x is the difference in drawing y (the
                ' form's X) and y the difference in drawing x.
                x = e.ydwg - Val(frmKhoiluong.txtXmin.Text)
                y = e.xdwg - Val(frmKhoiluong.txtYmin.Text)
                ang = alfa(x, y)
                If ang > 6.28318530717958 Then
                    ang -= 6.28318530717958
                End If
                ' The bearing is π/2 minus alfa, wrapped into the 0 to 2π range by adding 2π when
                ' negative, then converted to degrees. For example, if alfa gives 0.5236, the
                ' result is 1.0472 rad, or 60.0°. If it gives 2.0944, the difference is −0.5236,
                ' which wraps to 5.7596 rad, or 330.0°.
                ang = 1.570796326794895 - ang
                If ang < 0 Then
                    ang += 6.28318530717958
                End If
                ang = ang * 180 / Pi

                ' Decimal degrees are split into degrees, minutes and seconds. For 123.5125°, c =
                ' 123, ts = 30 and d = 45, shown as "123 30 45". Seconds are rounded to whole
                ' seconds first, so 59.6 carries into minutes rather than showing as 60.
                c = Fix(ang)
                ts = Fix((ang - c) * 60)
                d = ((ang - c) * 60 - ts) * 60
                d = Math.Round(d, MidpointRounding.AwayFromZero)
                If d >= 60 Then d -= 60 : ts += 1
                If ts >= 60 Then ts -= 60 : c += 1
                ' A whole-circle carry ends here. 359.99999° gives c 359, ts 59 and d 59.964. d
                ' rounds to 60 and carries to ts 60, then to c 360, which becomes 0, shown as "0
                ' 00 00".
                If c >= 360 Then c -= 360
                ' Minutes and seconds are padded to two digits and degrees are not. For example,
                ' 5.1186° gives c 5, ts 7 and d 6.96, which rounds to 7, shown as "5 07 07".
                frmKhoiluong.txtalfa.Text = (c & " " & Format$(ts, "00") & " " & Format$(d, "00"))
                Draw.Execute(911)
                ' Veluoi runs only on the second click, after txtXmin, txtYmin and txtalfa all
                ' hold values from this command.
                frmKhoiluong.Veluoi()
                frmKhoiluong.WindowState = FormWindowState.Normal
            End If
        End If

        If LENH = 40 And e.button = 1 Then
            ' Value 40 refreshes the control with Update before running 911. Value 41 below does
            ' not.
            Draw.Update()
            Draw.Execute(911)
            LENH = 0
            frmMatcat.WindowState = FormWindowState.Normal
        End If
        ' LENH is not cleared for 53, so each later left release repeats 911 and raises frmMatcat
        ' again.
        If LENH = 53 And e.button = 1 Then
            Draw.Execute(911)
            frmMatcat.TopMost = True
            frmMatcat.TopMost = False
            frmMatcat.WindowState = FormWindowState.Normal
        End If

        If (LENH = 41 And e.button = 1) Then
            Draw.Execute(911)
            LENH = 0
            frmMatcat.WindowState = FormWindowState.Normal
        End If
        ' Values 44 through 48 share the same steps: run 911, clear LENH and raise frmMatcat with
        ' the TopMost toggle.
        If (LENH = 44 And e.button = 1) Then
            Draw.Execute(911)
            LENH = 0
            frmMatcat.TopMost = True
            frmMatcat.TopMost = False
            frmMatcat.WindowState = FormWindowState.Normal
        End If
        If (LENH = 45 And e.button = 1) Then
            Draw.Execute(911)
            LENH = 0
            frmMatcat.TopMost = True
            frmMatcat.TopMost = False
            frmMatcat.WindowState = FormWindowState.Normal
        End If
        If (LENH = 46 And e.button = 1) Then
            Draw.Execute(911)
            LENH = 0
            frmMatcat.TopMost = True
            frmMatcat.TopMost = False
            frmMatcat.WindowState = FormWindowState.Normal
        End If
        If (LENH = 47 And e.button = 1) Then
            Draw.Execute(911)
            LENH = 0
            frmMatcat.TopMost = True
            frmMatcat.TopMost = False
            frmMatcat.WindowState = FormWindowState.Normal
        End If
        If (LENH = 48 And e.button = 1) Then
            Draw.Execute(911)
            LENH = 0
            frmMatcat.TopMost = True
            frmMatcat.TopMost = False
            frmMatcat.WindowState = FormWindowState.Normal
        End If
        ' Values 43 and 49 restore no form. They only clear LENH, run 911 and refresh the control.
        If (LENH = 43 And e.button = 1) Then
            LENH = 0
            Draw.Execute(911)
            Draw.Update()
        End If
        If (LENH = 49 And e.button = 1) Then
            LENH = 0
            Draw.Execute(911)
            Draw.Update()

        End If
        If (LENH = 50 And e.button = 1) Then
            LENH = 0
            Draw.Execute(911)
            ' Unlike the branches for 20, 21 and 30, the coordinates go to VeTracNgang in the
            ' control's own x, y order, unswapped. Update then refreshes the control.
            frmMatcat.VeTracNgang(e.xdwg, e.ydwg)
            Draw.Update()
        End If
    End Sub


    Private Sub Draw_MouseMoveEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxVECAD_OCXLib._DVecadEvents_MouseMoveEvent) Handles Draw.MouseMoveEvent
        ' Every mouse move rewrites the status text: X shows ydwg and Y shows xdwg to four
        ' decimals, and Z shows zdwg to three. xx and yy keep the last position in unswapped
        ' drawing order.
        ToolStripStatus.Text = "X= " & VB6.Format(eventArgs.ydwg, "0.0000") & ",Y= " & VB6.Format(eventArgs.xdwg, "0.0000") & ",Z= " & VB6.Format(eventArgs.zdwg, "0.000")
        xx = eventArgs.xdwg
        yy = eventArgs.ydwg

    End Sub

    ''' <summary>
    ''' From here on, most menu handlers forward one fixed number to Draw.Execute without checking
    ''' LENH. The arc variants use the 229-239 range.
    ''' </summary>
    Public Sub mnuArc3Points_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuArc3Points.Click

        Draw.Execute(229)

    End Sub

    Public Sub mnuBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBlock.Click

        Draw.Execute(811)

    End Sub

    Public Sub mnuColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuColor.Click

        ' Regen runs after command 803 returns, so the control regenerates the drawing once that
        ' command is done.
        Draw.Execute(803)
        Draw.Regen()

    End Sub
    Public Sub mnuConvertFont_TTF_to_VCF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuConvertFont_TTF_to_VCF.Click

        Draw.TTF2VCF()

    End Sub
    ''' <summary>
    ''' Reads X, Y, Z triples from a text file into dinh, one point per non-blank line, counting
    ''' them in tPoints.
    ''' </summary>
    Public Sub mnuDoctoadotutep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDocToaDoTuTep.Click
        'truong hop khi khong tra lai do
        On Error Resume Next
        ' Earlier points are discarded before the dialog even opens. A cancelled dialog therefore
        ' still leaves dinh with just two default elements.
        ReDim dinh(1)
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp số liệu (*.xyh)|*.xyh|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            ' File number 1 is fixed. With On Error Resume Next in force, a failing statement in
            ' this reader is skipped rather than stopping the read.
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            tPoints = 0
            Do While Not EOF(1)
                dong = LineInput(1)
                dong = Trim$(dong)
                'lay dong tiep theo
                If dong = "" Then Exit Do
                'tach xau thanh cac truong du lieu
                TachXau(dong)
                ' The array grows by one per line while points are written from index 1. After n
                ' points, UBound(dinh) is n + 1: three lines give tPoints 3 and UBound 4, with
                ' index 0 and the last slot unused.
                ReDim Preserve dinh(UBound(dinh) + 1)
                tPoints += 1
                ' Fields 1, 2 and 3 become X, Y and Z. Val returns 0 for text that does not start
                ' with a number.
                dinh(tPoints).X = Val(MangXau(1))
                dinh(tPoints).Y = Val(MangXau(2))
                dinh(tPoints).Z = Val(MangXau(3))
            Loop
            FileClose(1)
        End If
    End Sub


    Public Sub mnuDrawArcContinute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcContinute.Click

        Draw.Execute(239)

    End Sub
    Public Sub mnuDrawArcCSA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcCSA.Click

        Draw.Execute(237)

    End Sub
    Public Sub mnuDrawArcCSE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcCSE.Click

        Draw.Execute(236)

    End Sub
    Public Sub mnuDrawArcCSL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcCSL.Click

        Draw.Execute(238)

    End Sub
    Public Sub mnuDrawArcSCA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcSCA.Click

        Draw.Execute(231)

    End Sub

    Public Sub mnuDrawArcSCE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcSCE.Click

        Draw.Execute(230)

    End Sub

    Public Sub mnuDrawArcSCL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcSCL.Click

        Draw.Execute(232)

    End Sub

    Public Sub mnuDrawArcSEA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcSEA.Click

        Draw.Execute(233)

    End Sub
    Public Sub mnuDrawArcSED_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcSED.Click

        Draw.Execute(234)

    End Sub
    Public Sub mnuDrawArcSER_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawArcSER.Click

        Draw.Execute(235)

    End Sub
    Public Sub mnuDrawCir2Point_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawCir2Point.Click

        Draw.Execute(223)

    End Sub
    Public Sub mnuDrawCir3Point_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawCir3Point.Click

        Draw.Execute(224)

    End Sub

    Public Sub mnuDrawCirCD_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawCirCD.Click

        Draw.Execute(222)

    End Sub
    Public Sub mnuDrawCirCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawCirCR.Click

        Draw.Execute(221)

    End Sub
    Public Sub mnuDrawCreatBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawCreatBlock.Click

        Draw.Execute(257)

    End Sub

    Public Sub mnuDrawHatch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawHatch.Click

        Draw.Execute(246)

    End Sub

    Public Sub mnuDrawInsertBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawInsertBlock.Click

        Draw.Execute(252)

    End Sub

    Public Sub mnuDrawMText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawMText.Click

        Draw.Execute(249)

    End Sub

    Public Sub mnuDrawSpline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawSpline.Click

        Draw.Execute(242)

    End Sub

    Public Sub mnuDrawSText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDrawSText.Click

        Draw.Execute(245)

    End Sub

    Public Sub mnuEllip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEllip.Click

        Draw.Execute(211)

    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        'truong hop khi khong tra lai do
        On Error Resume Next
        Dim sIndex As String
        sIndex = "C:\Main\exe\Main.exe"
        Shell("hh.exe " & sIndex, AppWinStyle.NormalFocus)
    End Sub

    Public Sub mnuInan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuInan.Click

        Draw.Execute(901)

    End Sub

    Public Sub mnuIntallVecadFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuIntallVecadFont.Click

        Draw.FontsList()
    End Sub

    Public Sub mnuLayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLayer.Click

        Draw.Execute(801)

    End Sub

    Public Sub mnuLayer_Order_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLayer_Order.Click

        Draw.Execute(802)

    End Sub

    Public Sub mnuLine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLine.Click

        Draw.Execute(205)

    End Sub

    Public Sub mnuLineTyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLineTyle.Click

        Draw.Execute(804)

    End Sub

    Public Sub mnuLineWeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLineWeight.Click

        Draw.Execute(805)

    End Sub

    Public Sub mnuMline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMline.Click

        Draw.Execute(208)

    End Sub

    Public Sub mnuTextStyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTextStyle.Click

        Draw.Execute(806)

    End Sub
    Private Sub mnuDimensionStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDimensionStyle.Click
        Draw.Execute(807)
    End Sub

    Public Sub mnyPointStyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnyPointStyle.Click

        Draw.Execute(808)

    End Sub

    Public Sub mnuMlineStyle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMlineStyle.Click

        Draw.Execute(809)

    End Sub

    Public Sub mnuModify_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Copy.Click

        Draw.Execute(312)

    End Sub

    Public Sub mnuModify_Erase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Erase.Click

        Draw.Execute(311)
    End Sub

    Public Sub mnuModify_Extend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Extend.Click

        Draw.Execute(320)

    End Sub

    Public Sub mnuModify_Mirror_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Mirror.Click

        Draw.Execute(316)

    End Sub

    Public Sub mnuModify_Move_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Move.Click

        Draw.Execute(313)

    End Sub

    Public Sub mnuModify_Rotate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Rotate.Click

        Draw.Execute(314)

    End Sub

    Public Sub mnuModify_Scale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Scale.Click

        Draw.Execute(315)

    End Sub

    Public Sub mnuModify_Trim_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuModify_Trim.Click

        Draw.Execute(319)

    End Sub
    ''' <summary>
    ''' A zero result from FileOpen leaves the title and the recent list untouched. Otherwise
    ''' AfterOpen runs with the name the control reports.
    ''' </summary>
    Public Sub mnuMotep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMotep.Click
        Dim iResult As Integer
        iResult = Draw.FileOpen("")
        If iResult = 0 Then
            Exit Sub
        End If
        Call AfterOpen(Draw.GetFileName())

    End Sub
    ''' <summary>
    ''' Both opening handlers share this finish. It adds the file to the recent list, runs 102 and
    ''' 914, and rebuilds the title from the application's Major and Minor version numbers and the
    ''' control's short file name.
    ''' </summary>
    Private Sub AfterOpen(ByVal FileName As String)
        Dim ShortFileName As String
        Draw.RecentAdd((FileName))
        Draw.Execute(102)
        Draw.Execute(914)
        ShortFileName = Draw.GetShortFileName
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & ShortFileName
    End Sub

    ''' <summary>
    ''' RecentDialog receives the window handle as a 32-bit integer. Refresh repaints the form after
    ''' the dialog closes. A zero result from either the dialog or FileOpen stops before AfterOpen.
    ''' </summary>
    Public Sub mnuOldfile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOldfile.Click
        Dim Selected As Integer, iResult As Integer
        Dim sFileName As String
        iResult = Draw.RecentDialog(Me.Handle.ToInt32, Selected)
        Me.Refresh()
        If iResult = 0 Then
            Exit Sub
        End If
        sFileName = Draw.RecentGetFileName()
        iResult = Draw.FileOpen(sFileName)
        If iResult = 0 Then
            Exit Sub
        End If
        AfterOpen(Draw.GetFileName())

    End Sub

    Public Sub mnuPage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPage.Click

        Draw.Execute(810)

    End Sub

    Public Sub mnuPoint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPoint.Click

        Draw.Execute(201)

    End Sub
    Public Sub mnuPolygon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPolygon.Click

        Draw.Execute(210)

    End Sub

    Public Sub mnuPolyline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPolyline.Click

        Draw.Execute(209)

    End Sub

    Public Sub mnuProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProperties.Click

        Draw.Execute(306)

    End Sub

    Public Sub mnuRect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRect.Click

        Draw.Execute(212)

    End Sub

    Public Sub mnuRedo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRedo.Click

        Draw.Execute(302)

    End Sub

    ''' <summary>
    ''' Commands 303, 304 and 305 sit between undo and redo (301, 302) and properties (306),
    ''' matching the numbering of the context menu entries.
    ''' </summary>
    Private Sub mnuCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCat.Click
        Draw.Execute(303)
    End Sub
    Private Sub mnuSaochep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaochep.Click
        Draw.Execute(304)

    End Sub

    Private Sub mnuDan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDan.Click
        Draw.Execute(305)

    End Sub

    Public Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click

        ' The title is rebuilt after saving, so it shows the short file name the control reports
        ' once FileSave returns.
        Draw.FileSave()
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & Draw.GetShortFileName

    End Sub

    Private Sub mnuSave_as_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave_as.Click
        ' Same title refresh as mnuSave_Click, using whatever name the control holds after
        ' FileSaveAs returns.
        Draw.FileSaveAs("")
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & Draw.GetShortFileName
    End Sub

    ''' <summary>
    ''' The snap handlers use 401-408, plus 411 for options, the number the Ctrl+Shift key
    ''' combination also runs.
    ''' </summary>
    Public Sub mnuSnapC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapC.Click

        Draw.Execute(404)

    End Sub

    Public Sub mnuSnapE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapE.Click

        Draw.Execute(402)

    End Sub
    Public Sub mnuSnapI_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapI.Click

        Draw.Execute(406)

    End Sub
    Public Sub mnuSnapM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapM.Click

        Draw.Execute(403)

    End Sub
    Public Sub mnuSnapNe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapNe.Click

        Draw.Execute(405)

    End Sub
    Public Sub mnuSnapNo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapNo.Click

        Draw.Execute(401)

    End Sub

    Public Sub mnuSnapOption_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapOption.Click

        Draw.Execute(411)

    End Sub

    Public Sub mnuSnapP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapP.Click

        Draw.Execute(407)

    End Sub

    Public Sub mnuSnapT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapT.Click

        Draw.Execute(408)

    End Sub
    Public Sub mnuTaomoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTaoMoi.Click
        ' After the new drawing starts, dinh and Tgiac shrink to a single element. The menu items
        ' and toolbar buttons for editing TIN edges, points, break lines, the boundary and
        ' contours are all disabled. Nothing in this class turns them back on.
        Draw.FileNew()
        ReDim dinh(0)
        ReDim Tgiac(0)
        mnuThemcanh.Enabled = False
        mnuXoacanh.Enabled = False
        mnuLatcanh.Enabled = False
        mnuThemdiem.Enabled = False
        mnuXoadiem.Enabled = False
        mnuSuadiem.Enabled = False
        mnuChonduongdut.Enabled = False
        mnuVeDuongDongMuc.Enabled = False
        tbTopAddline.Enabled = False
        tbTopDelline.Enabled = False
        tbTopFlipface.Enabled = False
        tbTopAddPoint.Enabled = False
        tbTopDelPoint.Enabled = False
        tbTopEditPoint.Enabled = False
        tbTopBreakline.Enabled = False
        tbTopBound.Enabled = False
        tbTopContou.Enabled = False

    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuThoat.Click

        ' RecentSave runs before Dispose, so the control still exists when the recent list is
        ' written.
        Draw.RecentSave()
        Me.Dispose()

    End Sub

    Public Sub mnuTools_InfoDraw_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTools_InfoDraw.Click

        Draw.Execute(955)

    End Sub
    Public Sub mnuTuychon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTuychon.Click
        Draw.Execute(951)

    End Sub
    Public Sub mnuUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUndo.Click

        Draw.Execute(301)

    End Sub
End Class
