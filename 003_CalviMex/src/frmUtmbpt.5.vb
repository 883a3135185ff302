' Edits, saves, loads and draws a network of named points and measurements held in five grids and
' five text boxes. Saving writes a name line, a line of five counts, a line of four numbers, then
' the grid rows in a fixed order, and loading reads the same layout back in that order, so the two
' handlers must change together. The counts and arrays they use (sdg, sdm, ngoc, ncanh, npvi, nd,
' diem) are shared with XemDoHinh, which draws labels, lines, arcs and ellipses on separate
' layers. Enter moves focus through the numeric boxes, whose KeyPress handlers drop letters and
' most punctuation.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class frmUtmbpt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' A name plus two coordinates; XemDoHinh passes Y as the first drawing coordinate and X as the
    ''' second.
    ''' </summary>
    Private Structure Point
        Public Ten As String
        Public X As Double
        Public Y As Double
    End Structure
    Private Structure Distance
        Public dd As String
        Public dc As String
        Public s As Double
    End Structure
    ''' <summary>
    ''' Three string labels with numeric values; goc and alfaP become the sweep and start of each
    ''' arc in XemDoHinh.
    ''' </summary>
    Private Structure Angle
        Public dt As String
        Public dg As String
        Public dp As String
        Public doo As Short
        Public pH As Short
        Public gi As Double
        Public goc As Double
        Public alfaT As Double
        Public alfaP As Double
    End Structure
    Private Structure Azimuth
        Public dd As String
        Public dc As String
        Public doo As Short
        Public ph As Short
        Public gi As Double
        Public pvi As Double
    End Structure
    Private Structure Shape
        Public dd As Short
        Public dc As Short
        Public ma As Short
    End Structure

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Writes the form contents to a text file in the layout mnuDocSLtutep_Click reads back; any
    ''' failure closes file 1 and shows an error, and lines already written stay in the file.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error GoTo ErrorHandler
        With dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' A cancelled dialog leaves FileName empty, and nothing is written then.
        If dlgCommonDialogSave.FileName = "" Then Exit Sub
        ' Output mode replaces an existing file of the same name.
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        Dim tenluoi As String
        tenluoi = txttenluoi.Text
        ' Val reads the leading number and stops at the first other character, so "2.5 mm" gives
        ' 2.5 and empty text gives 0.
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)
        ' Soluong runs before the counts are written, and the loops below take their row counts
        ' from those same variables.
        Soluong()
        PrintLine(1, tenluoi)
        ' The five counts go out in the order the loader reads them into sdg, sdm, ngoc, ncanh and
        ' npvi.
        PrintLine(1, sdg & " " & sdm & " " & ngoc & " " & ncanh & " " & npvi)
        ' Str always uses a period as decimal point and puts a leading space before non-negative
        ' numbers.
        PrintLine(1, Str(mb) & " " & Str(msa) & " " & Str(msb) & " " & Str(ma))
        For i = 0 To sdg - 1
            ' Several items in one PrintLine are spaced into print zones; a cell whose Value is
            ' Nothing makes ToString fail and control goes to ErrorHandler.
            PrintLine(1, BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(1).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(2).Value.ToString)
        Next i
        For i = 0 To sdm - 1
            PrintLine(1, BangNhapdiemmoi.Rows(i).Cells(0).Value.ToString, BangNhapdiemmoi.Rows(i).Cells(1).Value.ToString, BangNhapdiemmoi.Rows(i).Cells(2).Value.ToString)
        Next i
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                PrintLine(1, BangNhapgocdo.Rows(i).Cells(0).Value.ToString, BangNhapgocdo.Rows(i).Cells(1).Value.ToString, BangNhapgocdo.Rows(i).Cells(2).Value.ToString)
            Next i
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                PrintLine(1, BangNhapcanhdo.Rows(i).Cells(0).Value.ToString, BangNhapcanhdo.Rows(i).Cells(1).Value.ToString)
            Next i
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                PrintLine(1, BangNhappvido.Rows(i).Cells(0).Value.ToString, BangNhappvido.Rows(i).Cells(1).Value.ToString)
            Next i
        End If
        FileClose(1)
        Exit Sub
ErrorHandler:
        FileClose(1)
        MsgBox("Không ghi được tệp số liệu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Thông báo lỗi")
    End Sub

    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim tenTep As String = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", Chr(34) & tenTep & Chr(34))
    End Sub

    ''' <summary>
    ''' Reads a file in the saved layout, resizes the five grids and fills them; a short or
    ''' malformed file jumps to ErrorHandler, leaving whatever grids were already filled.
    ''' </summary>
    Public Sub mnuDocSLtutep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDocSLtutep.Click
        On Error GoTo ErrorHandler
        Dim tenluoi As String = ""
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu ước tính lưới mặt bằng "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Clearing FileName first means a cancelled dialog leaves it empty and nothing is
            ' opened.
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            ' LineInput takes the whole first line, so the name may contain spaces.
            tenluoi = LineInput(1)
            Input(1, sdg)
            Input(1, sdm)
            Input(1, ngoc)
            Input(1, ncanh)
            Input(1, npvi)
            Input(1, mb)
            Input(1, msa)
            Input(1, msb)
            Input(1, ma)
            ' nd is the total point count that XemDoHinh uses when labelling diem.
            nd = sdm + sdg
            ' Each grid gets one row more than its count, for example ngoc = 3 gives four rows
            ' with rows 0 to 2 filled. The two point grids are only resized for a positive count,
            ' so a count of 0 keeps their old rows, while the other three shrink to a single row.
            If sdg > 0 Then
                BangNhapdiemgoc.RowCount = sdg + 1
            End If
            If sdm > 0 Then
                BangNhapdiemmoi.RowCount = sdm + 1
            End If
            If ngoc >= 0 Then
                BangNhapgocdo.RowCount = ngoc + 1
            End If
            If ncanh >= 0 Then
                BangNhapcanhdo.RowCount = ncanh + 1
            End If
            If npvi >= 0 Then
                BangNhappvido.RowCount = npvi + 1
            End If
            txttenluoi.Text = tenluoi
            ' InvariantCulture keeps the period as decimal point, matching what Val reads when
            ' saving.
            txtmb.Text = mb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtmsa.Text = msa.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtmsb.Text = msb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtma.Text = ma.ToString(System.Globalization.CultureInfo.InvariantCulture)
            For i = 0 To sdg - 1
                ' TachXau splits the line, and its first entries in MangXau become the cells.
                dong = LineInput(1)
                TachXau(dong)
                ' Row headers number rows from 1 while row indices start at 0.
                BangNhapdiemgoc.Rows(i).HeaderCell.Value = (i + 1).ToString
                BangNhapdiemgoc.Rows(i).Cells(0).Value = MangXau(0)
                BangNhapdiemgoc.Rows(i).Cells(1).Value = MangXau(1)
                BangNhapdiemgoc.Rows(i).Cells(2).Value = MangXau(2)
            Next i
            For i = 0 To sdm - 1
                dong = LineInput(1)
                TachXau(dong)

                BangNhapdiemmoi.Rows(i).HeaderCell.Value = (i + 1).ToString
                BangNhapdiemmoi.Rows(i).Cells(0).Value = MangXau(0)
                BangNhapdiemmoi.Rows(i).Cells(1).Value = MangXau(1)
                BangNhapdiemmoi.Rows(i).Cells(2).Value = MangXau(2)
            Next i
            If ngoc <> 0 Then
                For i = 0 To ngoc - 1

                    dong = LineInput(1)
                    TachXau(dong)


                    BangNhapgocdo.Rows(i).HeaderCell.Value = (i + 1).ToString
                    BangNhapgocdo.Rows(i).Cells(0).Value = MangXau(0)
                    BangNhapgocdo.Rows(i).Cells(1).Value = MangXau(1)
                    BangNhapgocdo.Rows(i).Cells(2).Value = MangXau(2)
                Next i
            End If
            If ncanh <> 0 Then
                For i = 0 To ncanh - 1

                    dong = LineInput(1)
                    TachXau(dong)

                    BangNhapcanhdo.Rows(i).HeaderCell.Value = (i + 1).ToString
                    BangNhapcanhdo.Rows(i).Cells(0).Value = MangXau(0)
                    BangNhapcanhdo.Rows(i).Cells(1).Value = MangXau(1)
                Next i
            End If
            If npvi <> 0 Then
                For i = 0 To npvi - 1
                    dong = LineInput(1)
                    TachXau(dong)
                    BangNhappvido.Rows(i).HeaderCell.Value = (i + 1).ToString
                    BangNhappvido.Rows(i).Cells(0).Value = MangXau(0)
                    BangNhappvido.Rows(i).Cells(1).Value = MangXau(1)
                Next i
            End If
            FileClose(1)
        End If
        Exit Sub
ErrorHandler:
        FileClose(1)
        MsgBox("Tệp số liệu không đúng định dạng", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Thông báo lỗi")
        Exit Sub
    End Sub
    ''' <summary>
    ''' Empties the five text boxes and five grids; On Error Resume Next lets the remaining steps
    ''' run if one fails.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        txttenluoi.Text = ""
        txtma.Text = ""
        txtmb.Text = ""
        txtmsa.Text = ""
        txtmsb.Text = ""
        BangNhapdiemgoc.Clear()
        BangNhapdiemmoi.Clear()
        BangNhappvido.Clear()
        BangNhapgocdo.Clear()
        BangNhapcanhdo.Clear()
    End Sub
    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the drawing from shared arrays; with On Error Resume Next any failing entity is
    ''' skipped silently and the rest are still drawn.
    ''' </summary>
    Public Sub XemDoHinh()
        On Error Resume Next
        ' These two calls run before any drawing, and the loops below read diem, dohinh, ndohinh,
        ' goc, stb, Major, Minor and MajorAngle.
        DocTriDo()
        DoHinhLuoi()
        frmDrawing.Show()
        frmDrawing.Draw.FileNew()

        ' The layer IDs 2 to 5 passed to EntityPutLayerID follow the order the four layers are
        ' added here, so adding or reordering layers shifts them.
        frmDrawing.Draw.AddLayer("Tendiem", 7, 1, 1)
        Dim flag As Integer

        For i = 0 To nd - 1
            ' Text height scales with stb, for example stb = 500 gives Round(20) = 20.
            flag = frmDrawing.Draw.AddText2(Trim(diem(i).Ten), diem(i).Y, diem(i).X, 0, 0, Round(stb / 25, 0), 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(flag, 2)
        Next

        frmDrawing.Draw.AddLayer("Dohinh", 7, 1, 1)
        ' dohinh is walked from index 1, while its dd and dc values index diem from 0.
        For i = 1 To ndohinh
            flag = frmDrawing.Draw.AddLine(diem(dohinh(i).dd).Y, diem(dohinh(i).dd).X, 0, diem(dohinh(i).dc).Y, diem(dohinh(i).dc).X, 0)
            frmDrawing.Draw.EntityPutLayerID(flag, 3)
        Next
        frmDrawing.Draw.AddLayer("Trido", 7, 1, 1)
        For i = 0 To ngoc - 1
            tgp(goc(i).dt, goc(i).dg, goc(i).dp)
            ' The arc is centred on diem(ig), read right after tgp for this angle. The radius
            ' shrinks as the angle grows: stb = 800 and goc = 1 give 800 / 16 = 50.
            flag = frmDrawing.Draw.AddArc(diem(ig).Y, diem(ig).X, 0, stb / (8 + 8 * goc(i).goc), goc(i).alfaP, goc(i).goc)
            frmDrawing.Draw.EntityPutLayerID(flag, 4)
        Next
        frmDrawing.Draw.AddLayer("ElipSaiso", 10, 1, 1)
        For i = 0 To sdm - 1
            ' Turns the angle into PI/2 minus itself and wraps negatives into 0 to 2·PI, for
            ' example 2.0 becomes -0.429 and then 5.854. The result overwrites MajorAngle, so a
            ' second call starts from the converted values.
            MajorAngle(i) = PI / 2 - MajorAngle(i)
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + PI * 2
            ' Ellipses are centred on the first sdm entries of diem, with half axes stb · Major /
            ' 2 and stb · Minor / 2.
            flag = frmDrawing.Draw.AddEllipse(diem(i).Y, diem(i).X, 0, stb * Major(i) / 2, stb * Minor(i) / 2, MajorAngle(i))
            frmDrawing.Draw.EntityPutLayerID(flag, 5)
        Next
        frmDrawing.Draw.Update()

        frmDrawing.Draw.Execute(102)
    End Sub

    ''' <summary>
    ''' Moves focus to the grid shown on tabs 0 to 4; other indices change nothing.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        Static ctTab As Short = SSTab1.SelectedIndex
        If SSTab1.SelectedIndex = 0 Then BangNhapdiemgoc.Focus()
        If SSTab1.SelectedIndex = 1 Then BangNhapdiemmoi.Focus()
        If SSTab1.SelectedIndex = 2 Then BangNhapgocdo.Focus()
        If SSTab1.SelectedIndex = 3 Then BangNhapcanhdo.Focus()
        If SSTab1.SelectedIndex = 4 Then BangNhappvido.Focus()
        ctTab = SSTab1.SelectedIndex
    End Sub
    ''' <summary>
    ''' Enter moves focus on to CboSSCanh. A key found in the list is dropped by zeroing it and
    ''' marking it handled, while digits, period, minus, space and Backspace pass, so "3.5" can be
    ''' typed but the comma in "3,5" is lost.
    ''' </summary>
    Private Sub txtma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtma.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then CboSSCanh.Focus()
        If InStr(1, "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM", Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same filter as txtma; Enter moves on to txtmsa.
    ''' </summary>
    Private Sub txtmb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then txtmsa.Focus()
        If InStr(1, "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM", Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same filter; Enter moves on to txtmsb.
    ''' </summary>
    Private Sub txtmsa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsa.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then txtmsb.Focus()
        If InStr(1, "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM", Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same filter; Enter moves on to txtma, which hands on to CboSSCanh.
    ''' </summary>
    Private Sub txtmsb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then txtma.Focus()
        If InStr(1, "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM", Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' The warning repeats on every change past 74 characters, and the text is kept either way.
        If Len(txttenluoi.Text) > 74 Then
            MsgBox("Tên lưới quá dài")
        End If

    End Sub
    ''' <summary>
    ''' No characters are filtered here; Enter only moves focus to txtmb, the start of the numeric
    ''' chain.
    ''' </summary>
    Private Sub txttenluoi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txttenluoi.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then txtmb.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
