' Runs the input form for a horizontal survey network: known points, new points, measured angles,
' distances and azimuths sit in five grids, and four numeric values sit in text boxes. Saving
' writes the name, the five counts, the four values and then each grid's rows in that fixed order
' to a text file, and loading reads them back in the same order. The counts live in shared fields
' (sdg, sdm, ngoc, ncanh, npvi) that the save, load and drawing code all use as loop bounds, so
' they must match the grids. Key handlers pass focus along with Enter through the header fields
' and block letters in the numeric ones. XemDoHinh computes the network figure and sends point
' labels, sides, angle arcs and error ellipses to a drawing window, one layer each.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
'Nguyên tắc đặt tên biến:
'neu biến mang: thì dầu là n -> n* (n - nhieu)
'doi lai -> * (1-nhieu)
Partial Friend Class frmUtmbtd
    Inherits System.Windows.Forms.Form
    ' Tinh theo gia thiet: X,Y - NamBac, Dong Tay

    Private Structure Point
        ''' <summary>
        ''' Point record: a name, X (north) and Y (east) under the convention in the class header,
        ''' and a code ma.
        ''' </summary>
        Dim Ten As String
        Dim X As Double
        Dim Y As Double
        Dim ma As Short
    End Structure
    Private Structure Distance
        Dim dd As String
        Dim dc As String 'dd,dc:se so hieu so gia cac diem dau cuoi, p se la so do dai
        Dim s As Double
    End Structure
    ''' <summary>
    ''' An angle observed between three named points, kept as separate degree, minute and second
    ''' parts.
    ''' </summary>
    Private Structure Angle
        Dim dt As String
        Dim dg As String
        Dim dp As String
        Dim doo As Short 'Do chi thi cua goc do. Vi du: 35 25 27 -> Do =35
        Dim pH As Short 'Phut chi thi cua goc do. Vi du: 35 25 27 -> Phut=25
        Dim gi As Double 'Giay chi thi cua goc do. Vi du: 35 25 27 -> Giay=27
        Dim goc As Double
        Dim alfaT As Double
        Dim alfaP As Double 'dp se la so dinh cua goc muc tieu
    End Structure
    Private Structure Azimuth
        Dim dd As String
        Dim dc As String 'dd,dc:se la so hieu diem dau cuoi cua vecto p se la phuong vi
        Dim doo As Short 'Do chi thi cua goc do. Vi du: 35 25 27 -> Do =35
        Dim pH As Short 'Phut chi thi cua goc do. Vi du: 35 25 27 -> Phut=25
        Dim gi As Double 'Giay chi thi cua goc do. Vi du: 35 25 27 -> Giay=27
        Dim pvi As Double
    End Structure
    Private Structure Shape
        Dim dd As Short
        Dim dc As Short 'dd,dc:se so hieu diem dau cuoi
        Dim ma As Short 'Cac truong han như vay se chien it o nho hon la khai bao shi dd, dc as string
    End Structure

    ''' <summary>
    ''' Writes the network to a text file in the layout mnunhaptutep_Click reads: a name line, a
    ''' counts line, a values line, then the rows of each grid.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        ' Errors do not stop this handler, so Err is tested after opening and again after closing;
        ' a failure while writing rows only shows up in the final check.
        On Error Resume Next
        With Me.dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            ' Cancelling leaves before file number 1 is opened.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        ' File number 1 is fixed, the same number the open handler uses.
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        Dim luoi As String
        luoi = Me.txttenluoi.Text 'Ten luoi
        ' Val reads a leading number with a point as decimal separator and gives 0 for empty or
        ' non-numeric text, e.g. "1.5" gives 1.5 and "abc" gives 0.
        mb = Val(Me.txtmb.Text)
        msa = Val(Me.txtmsa.Text)
        msb = Val(Me.txtmsb.Text)
        ma = Val(Me.txtma.Text)
        ' Soluong runs before anything is written, so the counts line and every loop bound below
        ' use the counts it leaves in the shared fields.
        Call Soluong()
        PrintLine(1, luoi)
        ' The counts go on one line in the order known points, new points, angles, distances,
        ' azimuths; the reader expects exactly this order.
        PrintLine(1, sdg & " " & sdm & " " & ngoc & " " & ncanh & " " & npvi)

        ' Str puts a leading space before non-negative numbers and always uses a point, so values
        ' 2, 3, 5, 10 give " 2  3  5  10".
        PrintLine(1, Str(mb) & " " & Str(msa) & " " & Str(msb) & " " & Str(ma))
        For i = 0 To sdg - 1 Step 1
            ' Point and angle rows carry three cells, distance and azimuth rows two; PrintLine
            ' places several arguments in print zones, not behind a chosen delimiter.
            PrintLine(1, Convert.ToString(Me.BangNhapdiemgoc.Rows(i).Cells(0).Value), Convert.ToString(Me.BangNhapdiemgoc.Rows(i).Cells(1).Value), Convert.ToString(Me.BangNhapdiemgoc.Rows(i).Cells(2).Value))
        Next
        For i = 0 To sdm - 1 Step 1
            PrintLine(1, Convert.ToString(Me.BangNhapdiemmoi.Rows(i).Cells(0).Value), Convert.ToString(Me.BangNhapdiemmoi.Rows(i).Cells(1).Value), Convert.ToString(Me.BangNhapdiemmoi.Rows(i).Cells(2).Value))
        Next
        ' Any nonzero count is true here; a negative count enters the block but the loop does not
        ' run.
        If ngoc Then ' Ghi so lieu do goc
            For i = 0 To ngoc - 1 Step 1
                PrintLine(1, Convert.ToString(Me.BangNhapgocdo.Rows(i).Cells(0).Value), Convert.ToString(Me.BangNhapgocdo.Rows(i).Cells(1).Value), Convert.ToString(Me.BangNhapgocdo.Rows(i).Cells(2).Value))
            Next i
        End If
        If ncanh Then 'Ghi do Canh
            For i = 0 To ncanh - 1 Step 1
                PrintLine(1, Convert.ToString(Me.BangNhapcanhdo.Rows(i).Cells(0).Value), Convert.ToString(Me.BangNhapcanhdo.Rows(i).Cells(1).Value))
            Next
        End If

        If npvi Then
            For i = 0 To npvi - 1 Step 1
                PrintLine(1, Convert.ToString(Me.BangNhappvido.Rows(i).Cells(0).Value), Convert.ToString(Me.BangNhappvido.Rows(i).Cells(1).Value))
            Next
        End If
        FileClose(1)
        If Err.Number <> 0 And dlgCommonDialogSave.FileName <> "" Then
            MsgBox("Không ghi được tệp số liệu", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Thông báo lỗi")
        End If
    End Sub

    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click

        Dim Tep As String
        Tep = My.Application.Info.DirectoryPath & "\help.chm" 'Mo tep dien tu
        Shell("hh.exe """ & Tep & """", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Fills the form from a saved file: the name line, nine numbers, then one line per grid row,
    ''' which goes through TachXau and is taken from MangXau.
    ''' </summary>
    Public Sub mnunhaptutep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunhaptutep.Click
        ' Any read or conversion error jumps to ErrHandler, which closes file 1 and reports a bad
        ' format; rows and fields already filled stay as they are.
        On Error GoTo ErrHandler
        Dim Tenluoi As String

        Tenluoi = ""
        With Me.dlgCommonDialogOpen
            .Title = "Mở tệp số liệu ước tính lưới mặt bằng "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            ' The dialog result is not checked; FileName was blanked above, so a cancel leaves it
            ' empty and the block below is skipped.
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            Tenluoi = LineInput(1)
            ' Counts and values are read in the order the save handler writes them, overwriting
            ' the shared fields even if later reading fails.
            Input(1, sdg)
            Input(1, sdm)
            Input(1, ngoc)
            Input(1, ncanh)
            Input(1, npvi)
            Input(1, mb)
            Input(1, msa)
            Input(1, msb)
            Input(1, ma)
            ' nd is the total point count, known plus new, and bounds the point loops in
            ' XemDoHinh.
            nd = sdm + sdg
            ' The point grids are resized only for positive counts, so a zero count leaves that
            ' grid's existing rows in place; the measurement grids always are. Each grid gets one
            ' row more than the count.
            If sdg > 0 Then Me.BangNhapdiemgoc.RowCount = sdg + 1
            If sdm > 0 Then Me.BangNhapdiemmoi.RowCount = sdm + 1
            If ngoc >= 0 Then Me.BangNhapgocdo.RowCount = ngoc + 1
            If ncanh >= 0 Then Me.BangNhapcanhdo.RowCount = ncanh + 1
            If npvi >= 0 Then Me.BangNhappvido.RowCount = npvi + 1
            'doc du lieu vao bang nhap. Quy trinh nhap ca ba bang la tương tự nhau
            Me.txttenluoi.Text = Tenluoi
            ' Written with a decimal point, as Val reads them back.
            Me.txtmb.Text = mb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Me.txtmsa.Text = msa.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Me.txtmsb.Text = msb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Me.txtma.Text = ma.ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' Rows are filled from the top and numbered from 1 in the row header.
            For i = 0 To sdg - 1 Step 1
                dong = LineInput(1)
                Call TachXau(dong)
                Me.BangNhapdiemgoc.Rows(i).HeaderCell.Value = CStr(i + 1)
                Me.BangNhapdiemgoc.Rows(i).Cells(0).Value = MangXau(0)
                Me.BangNhapdiemgoc.Rows(i).Cells(1).Value = MangXau(1)
                Me.BangNhapdiemgoc.Rows(i).Cells(2).Value = MangXau(2)
            Next i
            For i = 0 To sdm - 1 Step 1
                dong = LineInput(1)
                Call TachXau(dong)
                Me.BangNhapdiemmoi.Rows(i).HeaderCell.Value = CStr(i + 1)
                Me.BangNhapdiemmoi.Rows(i).Cells(0).Value = MangXau(0)
                Me.BangNhapdiemmoi.Rows(i).Cells(1).Value = MangXau(1)
                Me.BangNhapdiemmoi.Rows(i).Cells(2).Value = MangXau(2)
            Next i
            If ngoc Then ' Doc so lieu do goc
                For i = 0 To ngoc - 1 Step 1
                    dong = LineInput(1)
                    Call TachXau(dong)
                    Me.BangNhapgocdo.Rows(i).HeaderCell.Value = CStr(i + 1)
                    Me.BangNhapgocdo.Rows(i).Cells(0).Value = MangXau(0)
                    Me.BangNhapgocdo.Rows(i).Cells(1).Value = MangXau(1)
                    Me.BangNhapgocdo.Rows(i).Cells(2).Value = MangXau(2)
                Next i
            End If
            If ncanh Then 'Doc do Canh
                For i = 0 To ncanh - 1 Step 1
                    dong = LineInput(1)
                    Call TachXau(dong)
                    Me.BangNhapcanhdo.Rows(i).HeaderCell.Value = CStr(i + 1)
                    Me.BangNhapcanhdo.Rows(i).Cells(0).Value = MangXau(0)
                    Me.BangNhapcanhdo.Rows(i).Cells(1).Value = MangXau(1)
                Next
            End If

            If npvi Then ' Doc phuong vi
                For i = 0 To npvi - 1 Step 1
                    dong = LineInput(1)
                    Call TachXau(dong)
                    Me.BangNhappvido.Rows(i).HeaderCell.Value = CStr(i + 1)
                    Me.BangNhappvido.Rows(i).Cells(0).Value = MangXau(0)
                    Me.BangNhappvido.Rows(i).Cells(1).Value = MangXau(1)
                Next
            End If
            FileClose(1) 'Dong tep
        End If
        Exit Sub
ErrHandler:
        FileClose(1)
        MsgBox("Tệp số liệu không đúng định dạng", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Thông báo lỗi") 'Loi du lieu
    End Sub

    ''' <summary>
    ''' Empties the name, the four value boxes and all five grids, and On Error Resume Next lets the
    ''' remaining clears run if one fails. The shared count fields are not reset here.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        Me.txttenluoi.Text = ""
        Me.txtma.Text = ""
        Me.txtmb.Text = ""
        Me.txtmsa.Text = ""
        Me.txtmsb.Text = ""
        Me.BangNhapdiemgoc.Clear()
        Me.BangNhapdiemmoi.Clear()
        Me.BangNhappvido.Clear()
        Me.BangNhapgocdo.Clear()
        Me.BangNhapcanhdo.Clear()
    End Sub
    ''' <summary>
    ''' Disposing the form closes it.
    ''' </summary>
    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub

    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Moves focus to the grid on the newly selected tab; tab 2 holds azimuths, tab 3 angles and
    ''' tab 4 distances.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        Static g As Short = Me.SSTab1.SelectedIndex

        If Me.SSTab1.SelectedIndex = 0 Then Me.BangNhapdiemgoc.Focus()
        If Me.SSTab1.SelectedIndex = 1 Then Me.BangNhapdiemmoi.Focus()
        If Me.SSTab1.SelectedIndex = 3 Then Me.BangNhapgocdo.Focus()
        If Me.SSTab1.SelectedIndex = 4 Then Me.BangNhapcanhdo.Focus()
        If Me.SSTab1.SelectedIndex = 2 Then Me.BangNhappvido.Focus()
        g = Me.SSTab1.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter moves focus to CboSSCanh, ending the Enter chain that starts at txttenluoi. A key
    ''' found in the list below becomes Chr(0) and is marked handled, so it never reaches the box;
    ''' e.g. "a" is dropped with a message while "5", ".", "-" and space are typed.
    ''' </summary>
    Private Sub txtma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtma.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Me.CboSSCanh.Focus()
        End If
        Dim tam As String
        ' The comma is blocked too, which keeps the entry readable by Val: Val("1,5") stops at the
        ' comma and gives 1.
        tam = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, tam, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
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
        If KeyAscii = 13 Then
            Me.txtmsa.Focus()
        End If
        Dim tam As String
        tam = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, tam, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtma; Enter moves on to txtmsb.
    ''' </summary>
    Private Sub txtmsa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsa.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Me.txtmsb.Focus()
        End If
        Dim tam As String
        tam = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, tam, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as txtma; Enter moves on to txtma.
    ''' </summary>
    Private Sub txtmsb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Me.txtma.Focus()
        End If
        Dim tam As String
        tam = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, tam, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only warns: the text is not cut, and the message comes again on every change while the name
    ''' stays over 74 characters.
    ''' </summary>
    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        If Len(Me.txttenluoi.Text) > 74 Then
            MsgBox("Tên lưới quá dài")
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to txtmb; nothing is filtered, since the name is free text.
    ''' </summary>
    Private Sub txttenluoi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txttenluoi.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Me.txtmb.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Draws the network in frmDrawing on four layers: point names, figure lines, angle arcs and
    ''' error ellipses.
    ''' </summary>
    Public Sub XemDoHinh()
        On Error Resume Next
        ' DocTriDo and DoHinhLuoi run first; the loops below then read diem, dohinh, ndohinh, goc,
        ' ig, stb and the ellipse arrays. Errors in them do not stop the drawing.
        Call DocTriDo()
        Call DoHinhLuoi()

        Call frmDrawing.Show()
        frmDrawing.Draw.FileNew()
        Call frmDrawing.Draw.AddLayer("Tendiem", 7, 1, 1)
        Dim idiem As Integer
        For i = 0 To nd - 1 Step 1
            ' Y is passed as the first drawing coordinate and X as the second, so east runs across
            ' and north up, following the X north, Y east convention. Text height is stb / 25
            ' rounded, e.g. stb = 500 gives 20.
            idiem = frmDrawing.Draw.AddText2(Trim(diem(i).Ten), diem(i).Y, diem(i).X, 0, 0, Round(stb / 25, 0), 1, 0, 1)
            Call frmDrawing.Draw.EntityPutLayerID(idiem, 2)
        Next
        Call frmDrawing.Draw.AddLayer("Dohinh", 7, 1, 1)
        ' dohinh is walked from 1 to ndohinh, and its dd and dc are used directly as indexes into
        ' diem, which starts at 0.
        For i = 1 To ndohinh Step 1
            idiem = frmDrawing.Draw.AddLine(diem(dohinh(i).dd).Y, diem(dohinh(i).dd).X, 0, diem(dohinh(i).dc).Y, diem(dohinh(i).dc).X, 0)
            Call frmDrawing.Draw.EntityPutLayerID(idiem, 3)
        Next
        Call frmDrawing.Draw.AddLayer("Trido", 7, 1, 1)
        For i = 0 To ngoc - 1 Step 1
            ' ig, read right after tgp, picks the point the arc is centred on. The fourth argument
            ' shrinks as the angle grows: with stb = 800 it is 100 for goc = 0 and 50 for goc = 1.
            Call tgp(goc(i).dt, goc(i).dg, goc(i).dp) '!Very important: Transformation to arc > 0 if goc>Ab(alfaT-alfaP)
            idiem = frmDrawing.Draw.AddArc(diem(ig).Y, diem(ig).X, 0, stb / (8 + 8 * goc(i).goc), goc(i).alfaP, goc(i).goc)
            Call frmDrawing.Draw.EntityPutLayerID(idiem, 4)
        Next
        Call frmDrawing.Draw.AddLayer("ElipSaiso", 10, 1, 1)
        For i = 0 To nd - 1 Step 1
            ' Turns MajorAngle from a clockwise value measured from north into one measured
            ' counterclockwise from east, then wraps it into 0 to 2π: 0 gives π/2, and π gives
            ' -π/2, then 3π/2. The array is changed in place, so it holds the converted values
            ' after this call.
            MajorAngle(i) = 1.570796326794895 - MajorAngle(i) 'Thang nay MajorAngle(i) cung chiu
            If MajorAngle(i) < 0 Then
                MajorAngle(i) = MajorAngle(i) + 6.28318530717958  'Co mot tru truoc Pv>= 0
            End If
            ' The axis arguments are half of Major and Minor scaled by stb, e.g. Major = 0.02 with
            ' stb = 1000 gives 10.
            idiem = frmDrawing.Draw.AddEllipse(diem(i).Y, diem(i).X, 0, stb * Major(i) / 2, stb * Minor(i) / 2, MajorAngle(i))
            Call frmDrawing.Draw.EntityPutLayerID(idiem, 5)
        Next i
        Call frmDrawing.Draw.Update()
        Call frmDrawing.Draw.Execute(102)
    End Sub
End Class
