' Draws a map frame for a sheet on a layer named Khung, which is deleted and added again on each
' run. The frame has a thin inner border at the entered bounds and a thick outer border. Labelled
' ticks run along all four sides at every grid step, with grid crosses inside and title and scale
' notes outside. Command1_Click builds all of it in one pass from the four bound text boxes and
' the scale combo. It reuses two text-style handles that are kept in fields between clicks. The
' key-press handlers filter the bound boxes and pass focus from one to the next on Enter, while
' CmdTD and CmdTP set the shared LENH value and hand control to the drawing with snapping on.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class frmKhungBD
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Handle of the Vntime text style. Zero means it has not been added yet, so the style is
    ''' created only on the first run for this form instance.
    ''' </summary>
    Private hfVntime As Integer
    ''' <summary>
    ''' Same as hfVntime, but for the VntimeH style used by the title and the scale note.
    ''' </summary>
    Private hfVntimeH As Integer

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' Any drawing call that fails is skipped and the rest still runs, so a run can leave a
        ' partial frame without any message.
        On Error Resume Next
        Dim Xmin, Xmax, Ymin, Ymax, Y1, X1, X2, Y2, Tl, ChieuDaiNet, OffsetKhung As Double
        Dim IDe As Integer
        Dim i As Integer
        Dim j, IDeXThang, IDeYThang As Integer
        Dim IDeThang As Integer
        Dim xSo As String
        Dim hThang1 As String
        Dim hThang2 As String

        Xmin = Val(txtXmin.Text)
        Ymin = Val(txtYmin.Text)
        Xmax = Val(txtXmax.Text)
        Ymax = Val(txtYmax.Text)

        ' Reads the scale denominator from the third character on, so an entry of 1:1000 gives
        ' 1000. Text that does not parse gives 0 and stops the run here.
        Tl = Val(Mid(CboTyleBD.Text, 3, Len(CboTyleBD.Text)))
        If Tl = 0 Then
            MsgBox("Chú ý: Tỷ lệ bản đồ không hợp lệ", MsgBoxStyle.Information, "Thông báo")
            Exit Sub
        End If

        ' At 1:1000 this unit is 1. It sets the outer border width and scales every text size and
        ' offset below.
        OffsetKhung = Tl / 1000

        ' Tick length and gap between the two borders: 12 units at 1:1000, 24 at 1:2000.
        ChieuDaiNet = 12 * Tl / 1000

        frmDrawing.Draw.PutLwDisplay(-1) ' Tr.thai cho pheps xem do rong net ve

        Call DeleteLayer("Khung")
        Call frmDrawing.Draw.AddLayer("Khung", 7, 1, 1) ' Ke lop Khung mau trang

        'add kieu chu
        If hfVntime = 0 Then
            hfVntime = frmDrawing.Draw.AddTStyle("Vntime", ".vntime.vcf")
        End If

        If hfVntimeH = 0 Then
            hfVntimeH = frmDrawing.Draw.AddTStyle("VntimeH", ".vntimeH.vcf")
        End If

        ' Every entity drawn below is moved onto this layer by its id.
        IDe = GetIdLayer("Khung")  ' Chuyen vao lop Khung

        'Ve khung bao trong
        frmDrawing.Draw.ClearVertices()
        ' Vertices are passed as (Y, X), so Y values run along the first drawing axis throughout
        ' this method.
        frmDrawing.Draw.AddVertex2(Ymin, Xmin, 0, 0, 0, 0)
        frmDrawing.Draw.AddVertex2(Ymin, Xmax, 0, 0, 0, 0)
        frmDrawing.Draw.AddVertex2(Ymax, Xmax, 0, 0, 0, 0)
        frmDrawing.Draw.AddVertex2(Ymax, Xmin, 0, 0, 0, 0)

        IDeThang = frmDrawing.Draw.AddPolyline(0, -1)
        frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

        'Ve khung bao ngoai
        frmDrawing.Draw.ClearVertices()
        ' Offset by ChieuDaiNet on every side, so the outer border meets the outer ends of the
        ' ticks.
        frmDrawing.Draw.AddVertex2(Ymin - ChieuDaiNet, Xmin - ChieuDaiNet, 0, 0, 1, 1)
        frmDrawing.Draw.AddVertex2(Ymin - ChieuDaiNet, Xmax + ChieuDaiNet, 0, 0, 1, 1)
        frmDrawing.Draw.AddVertex2(Ymax + ChieuDaiNet, Xmax + ChieuDaiNet, 0, 0, 1, 1)
        frmDrawing.Draw.AddVertex2(Ymax + ChieuDaiNet, Xmin - ChieuDaiNet, 0, 0, 1, 1)

        IDeThang = frmDrawing.Draw.AddPolyline(0, -1)
        frmDrawing.Draw.PlinePutWidth(IDeThang, OffsetKhung)
        frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

        ' Rounds the lower bounds up to the next whole multiple of the grid step Tl/10. With Ymin
        ' = 1234.7 and Tl = 500, X1 starts at 1234 and climbs to 1250. X2 is derived from Xmin the
        ' same way.
        X1 = Fix(Ymin)
        X2 = Fix(Xmin)
        While X1 Mod (Tl / 10) <> 0
            X1 = X1 + 1
        End While
        While X2 Mod (Tl / 10) <> 0
            X2 = X2 + 1
        End While

        ' Counts grid lines from X1 up to Ymax. With X1 = 1250, a step of 50 and Ymax = 1420, j
        ' ends at 4, covering 1250 to 1400. j stays 0 when X1 itself lies beyond Ymax, and the
        ' X-direction count below behaves the same.
        i = 0
        'Ve thanh ngang
        While X1 + i * Tl / 10 <= Ymax
            i = i + 1
            j = i
        End While

        i = 0

        ' Ve thanh doc
        While X2 + i * Tl / 10 <= Xmax
            i = i + 1
            IDeYThang = i
        End While

        ' Runs j+2 times. i = -1 labels the Ymin edge, 0 to j-1 label the grid values from X1, and
        ' i = j labels the Ymax edge, so both frame corners are labelled even when they are off
        ' the grid.
        For i = -1 To j
            If i = -1 Then
                Y1 = Ymin
            Else
                If i < j And i > -1 Then
                    Y1 = X1 + i * Tl / 10
                Else
                    Y1 = Ymax
                End If
            End If
            ' Splits the integer part into a leading part and its last three digits, which are
            ' drawn at two sizes. 1234567 gives 1234 and 567, 45 gives a blank and 045, and a
            ' single digit gives a blank and 000.
            xSo = Trim(Str(Fix(Y1)))
            If Len(xSo) >= 3 Then
                hThang1 = Mid(xSo, 1, Len(xSo) - 3)
            Else
                hThang1 = " "
            End If

            If Len(xSo) > 2 Then
                hThang2 = Mid(xSo, Len(xSo) - 2, Len(xSo))
            Else
                If Len(xSo) = 2 Then
                    hThang2 = "0" & xSo
                Else
                    hThang2 = "000"
                End If
            End If
            
            'ToP thanh ngang
            IDeThang = frmDrawing.Draw.AddText2(hThang1, Y1 - 0.4 * OffsetKhung, Xmin - ChieuDaiNet + 3.75 * OffsetKhung, 0, 5, 1.7 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

            IDeThang = frmDrawing.Draw.AddText2(hThang2, Y1 + 0.6 * OffsetKhung, Xmin - ChieuDaiNet + 3.75 * OffsetKhung, 0, 3, 2.5 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

            ' Tick from the inner border at Xmin out to the outer border. Its two labels above sit
            ' inside that band.
            IDeThang = frmDrawing.Draw.AddLine(Y1, Xmin, 0, Y1, Xmin - ChieuDaiNet, 0)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)


            ' Vntime stays current for the later labels in this pass and in the following passes.
            frmDrawing.Draw.SetCurTStyle(hfVntime)
            'Duoi thanh ngang

            IDeThang = frmDrawing.Draw.AddText2(hThang1, Y1 - 0.4 * OffsetKhung, Xmax + ChieuDaiNet - 3.75 * OffsetKhung, 0, 5, 1.7 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

            IDeThang = frmDrawing.Draw.AddText2(hThang2, Y1 + 0.6 * OffsetKhung, Xmax + ChieuDaiNet - 3.75 * OffsetKhung, 0, 3, 2.5 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

            ' Same tick on the Xmax side, mirrored outward.
            IDeThang = frmDrawing.Draw.AddLine(Y1, Xmax, 0, Y1, Xmax + ChieuDaiNet, 0)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)
        Next i

        ' Same edge-plus-grid scheme along X. Here the labels and ticks sit in the bands at the
        ' Ymin and Ymax sides.
        For i = -1 To IDeYThang
            If i = -1 Then
                Y2 = Xmin
            Else
                If i < IDeYThang And i > -1 Then
                    Y2 = X2 + i * Tl / 10
                Else
                    Y2 = Xmax
                End If
            End If
            xSo = Trim(Str(Fix(Y2)))
            If Len(xSo) >= 3 Then
                hThang1 = Mid(xSo, 1, Len(xSo) - 3)
            Else
                hThang1 = " "
            End If

            If Len(xSo) > 2 Then
                hThang2 = Mid(xSo, Len(xSo) - 2, Len(xSo))
            Else
                If Len(xSo) = 2 Then
                    hThang2 = "0" & xSo
                Else
                    hThang2 = "000"
                End If
            End If
            'Trai thanh doc
            IDeThang = frmDrawing.Draw.AddText2(hThang1, Ymin - ChieuDaiNet + OffsetKhung, Y2 + 1.8 * OffsetKhung, 0, 3, 1.7 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

            IDeThang = frmDrawing.Draw.AddText2(hThang2, Ymin - 0.6 * OffsetKhung, Y2 - 2.2 * OffsetKhung, 0, 5, 2.5 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)


            IDeThang = frmDrawing.Draw.AddLine(Ymin, Y2, 0, Ymin - ChieuDaiNet, Y2, 0)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)
            'Phai thanh doc
            IDeThang = frmDrawing.Draw.AddText2(hThang1, Ymax + 0.5 * OffsetKhung, Y2 + 1.8 * OffsetKhung, 0, 3, 1.7 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

            IDeThang = frmDrawing.Draw.AddText2(hThang2, Ymax + ChieuDaiNet - OffsetKhung, Y2 - 2.2 * OffsetKhung, 0, 5, 2.5 * OffsetKhung, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

            IDeThang = frmDrawing.Draw.AddLine(Ymax, Y2, 0, Ymax + ChieuDaiNet, Y2, 0)
            frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)
        Next i


        ' Draws a cross at every counted grid intersection. Each arm reaches Tl/200 to either
        ' side, so at 1:1000 a cross is 10 units across. None is drawn at the frame edges unless
        ' they fall on the grid.
        For i = 0 To IDeYThang - 1
            For IDeXThang = 0 To j - 1
                IDeThang = frmDrawing.Draw.AddLine(X1 - Tl / 200 + IDeXThang * Tl / 10, X2 + i * Tl / 10, 0, X1 + Tl / 200 + IDeXThang * Tl / 10, X2 + i * Tl / 10, 0)
                frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

                IDeThang = frmDrawing.Draw.AddLine(X1 + IDeXThang * Tl / 10, X2 - Tl / 200 + i * Tl / 10, 0, X1 + IDeXThang * Tl / 10, X2 + Tl / 200 + i * Tl / 10, 0)
                frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)
            Next IDeXThang
        Next i


        'Ghi chu bang vntimeH

        frmDrawing.Draw.SetCurTStyle(hfVntimeH)

        ' Title in the VntimeH style, centred along the Y range and placed 20 text units beyond
        ' the outer border on the Xmax side.
        IDeThang = frmDrawing.Draw.AddText2("B¶n ®å hiÖn tr¹ng", Ymin + (Ymax - Ymin) / 2, Xmax + ChieuDaiNet + 20 * OffsetKhung, 0, 4, 10 * OffsetKhung, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

        ' Scale note built from the parsed denominator, centred and placed 10 units beyond the
        ' outer border on the Xmin side.
        IDeThang = frmDrawing.Draw.AddText2("Tû lÖ  1:" & CStr(Tl), Ymin + (Ymax - Ymin) / 2, Xmin - ChieuDaiNet - 10 * OffsetKhung, 0, 4, 5 * OffsetKhung, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

        frmDrawing.Draw.SetCurTStyle(hfVntime)
        ' The number inserted is Fix(Tl / 100), for example 20 at 1:2000, which is metres per map
        ' centimetre at that scale. It sits 20 units out on the Xmin side.
        IDeThang = frmDrawing.Draw.AddText2("1cm trªn b¶n ®å b»ng " & Fix(Tl / 100) & " m trªn thùc ®Þa", Ymin + (Ymax - Ymin) / 2, Xmin - ChieuDaiNet - 20 * OffsetKhung, 0, 4, 3 * OffsetKhung, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(IDeThang, IDe)

        frmDrawing.Draw.Update()

        ' Minimizes the form so the finished frame can be seen in the drawing.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        ' Closes the form, and the cached style handles are lost with this instance.
        Me.Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Enter moves focus to Ymin; the chain then goes on to Xmax, Ymax and finally the scale box.
    ''' Listed letters and symbols are blocked with a warning. Digits, '.', '-', '+', space and any
    ''' other character not in the list still get through.
    ''' </summary>
    Private Sub txtXmin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXmin.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            txtYmin.Focus()
        End If

        Dim sKyTu As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, sKyTu, Chr(KeyAscii), vbBinaryCompare) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If

        ' A rejected key becomes Chr(0) and is marked handled, so it never reaches the box. Enter
        ' is not in the list and passes through as well.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtXmin_KeyPress, with Enter moving on to Xmax.
    ''' </summary>
    Private Sub txtYmin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYmin.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            txtXmax.Focus()
        End If

        Dim sKyTu As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, sKyTu, Chr(KeyAscii), vbBinaryCompare) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If


        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter, with Enter moving on to Ymax.
    ''' </summary>
    Private Sub txtXmax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXmax.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtYmax.Focus()
        End If

        Dim sKyTu As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, sKyTu, Chr(KeyAscii), vbBinaryCompare) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter, with Enter moving on to the scale combo.
    ''' </summary>
    Private Sub txtYmax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYmax.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            CboTyleBD.Focus()
        End If

        Dim sKyTu As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, sKyTu, Chr(KeyAscii), vbBinaryCompare) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub CmdTD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdTD.Click
        ' Stores 20 in the shared LENH value, runs drawing command 201 and turns on snapping with
        ' mode 256. The form then minimizes so the user can pick points in the drawing.
        LENH = 20
        frmDrawing.Draw.Execute(201)
        frmDrawing.Draw.SnapPutOn(1)
        frmDrawing.Draw.SnapPutMode(256) 'end
        Me.WindowState = FormWindowState.Minimized
    End Sub
    Private Sub CmdTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdTP.Click
        ' Identical to CmdTD_Click except that LENH is set to 21.
        LENH = 21
        frmDrawing.Draw.Execute(201)
        frmDrawing.Draw.SnapPutOn(1)
        frmDrawing.Draw.SnapPutMode(256)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Label5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub

End Class
