' Moves the form's input between its controls and a plain text file, exports point coordinates to
' a text report, and resets the form. Saving and opening share one layout: a name line, a line of
' the counts sdg, ngoc, ncanh and npvi, a line of mb, msa, msb and ma, then the BangNhapdiemgoc,
' BangNhapgocdo, BangNhapcanhdo and BangNhappvigoc rows in that order, and finally one line per
' Bang3 column. These counts and values are shared variables declared outside this file. The
' export reads sdm + sdg entries of diem, an array this file only empties.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmBsmbtd
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

#End Region
    ''' <summary>
    ''' Closing is done by disposing the form; mnuthoat_Click does the same.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub


    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error Resume Next
        Dim xau1 As String
        With dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            ' Cancelling the dialog leaves before any file is opened.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        Tenluoi = txttenluoi.Text
        ' Val reads the leading number of each box, so an empty or non-numeric box stores 0.
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)
        ' Soluong runs before sdg, ngoc, ncanh and npvi are written to the header and used as loop
        ' bounds below.
        Call Soluong()
        m = ngoc + ncanh + npvi
        PrintLine(1, Tenluoi)
        PrintLine(1, sdg & " " & ngoc & " " & ncanh & " " & npvi)
        ' Str puts a leading space before a non-negative number, so this line has two spaces
        ' between values.
        PrintLine(1, Str(mb) & " " & Str(msa) & " " & Str(msb) & " " & Str(ma))
        For i = 0 To sdg - 1
            ' Each grid row is written as separate fields on one line. Only the first sdg, ngoc,
            ' ncanh or npvi rows are written, whatever else the grids hold.
            PrintLine(1, BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(1).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(2).Value.ToString)
        Next 'In ra: ten diem goc, x, y
        If ngoc <> 0 Then 'neu co goc do
            For i = 0 To ngoc - 1
                ' Cell 3 holds the text that opening builds from three input fields, so it is
                ' written back as one item.
                PrintLine(1, BangNhapgocdo.Rows(i).Cells(0).Value.ToString, BangNhapgocdo.Rows(i).Cells(1).Value.ToString, BangNhapgocdo.Rows(i).Cells(2).Value.ToString, BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
            Next 'In ra:ten diem goc, so do, sai so do
        End If
        If ncanh <> 0 Then 'neu co canh do
            For i = 0 To ncanh - 1
                PrintLine(1, BangNhapcanhdo.Rows(i).Cells(0).Value.ToString, BangNhapcanhdo.Rows(i).Cells(1).Value.ToString, BangNhapcanhdo.Rows(i).Cells(2).Value.ToString)
            Next 'In ra:ten diem goc, so do, sai so do
        End If
        If npvi <> 0 Then 'neu co huong
            For i = 0 To npvi - 1
                PrintLine(1, BangNhappvigoc.Rows(i).Cells(0).Value.ToString, BangNhappvigoc.Rows(i).Cells(1).Value.ToString, BangNhappvigoc.Rows(i).Cells(2).Value.ToString)
            Next 'In ra:ten diem dau, sai so do, sai so do cuoi
        End If  '--------------------------------In tuyen do-----------------------------------------------

        m = 0
        ' Counts the leading Bang3 columns that have values in rows 0, 1 and 2. The first column
        ' that lacks one ends the count, so neither it nor any later column is saved.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To m - 1
            k = 0
            xau1 = ""
            ' Joins a column's cells from row 0 down to the first empty cell, each preceded by a
            ' space. Names A, B, C followed by an empty cell give the line " A B C".
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    xau1 = xau1 & " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString)
                Else : Exit For
                End If

            Next j
            PrintLine(1, xau1)
        Next i
        FileClose(1) 'Ðóng file
    End Sub
    Private Sub mnuXuatToado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuXuattoado.Click
        On Error Resume Next
        ' The report goes to XY.txt in the current directory. An existing file of that name is
        ' overwritten.
        FileOpen(2, "XY.txt", OpenMode.Output)
        PrintLine(2, "                   KÕt Qu¶ To¹ §é Sau B×nh Sai ")
        ' Centres the name on column 38. A 10-character name gets 38 - 5 = 33 spaces.
        PrintLine(2, Space(38 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                   ------------------oOo------------------")
        PrintLine(2, "                        Tæng sè ®iÓm    : " & CStr(sdm + sdg))
        PrintLine(2, "STT       Tªn §iÓm            X(m)                Y(m)      ")
        For i = 0 To sdm + sdg - 1
            ' Str gives a positive whole part a leading space but a negative one a minus sign,
            ' hence 14 versus 13. Both cases yield 18 characters: 1234.5678 gives " 1234", so 9
            ' spaces plus "1234.5678"; -12.3 gives "-12", so 10 spaces plus "-12.3000".
            If diem(i).X >= 0 Then xau1 = Space(14 - Len(Str(Fix(diem(i).X))))
            If diem(i).X < 0 Then xau1 = Space(13 - Len(Str(Fix(diem(i).X))))
            If diem(i).Y >= 0 Then xau2 = Space(14 - Len(Str(Fix(diem(i).Y))))
            If diem(i).Y < 0 Then xau2 = Space(13 - Len(Str(Fix(diem(i).Y))))
            ' Str(i + 1) carries a leading space, so the index column is 11 characters wide. Names
            ' are padded to 10; a longer name is written whole, without padding.
            PrintLine(2, i + 1 & Space(11 - Len(Str(i + 1))) & diem(i).Ten & Space(Math.Max(0, 10 - Len(diem(i).Ten))) & xau1 & VB6.Format(diem(i).X, "#0.0000") & xau2 & VB6.Format(diem(i).Y, "#0.0000"))
        Next i
        FileClose(2) 'Ðóng file
        ' After a Yes, the report is loaded into frmDocument as plain text. This form is then
        ' minimised and its grids stay as they are.
        If MsgBox("Đã xuất toạ độ ra tệp: XY.txt. Bạn muốn xem kết quả không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
            sFile = "XY.txt"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
        Else
            Exit Sub
        End If
    End Sub

    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim ss As String
        ' The help file is looked up in the application's own directory and passed to hh.exe.
        ss = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", ss)
    End Sub

    Public Sub mnunhaptutep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunhaptutep.Click
        ' Any runtime error jumps to err_0, which closes file 1 and reports a bad format. Grid
        ' rows already filled stay filled.
        On Error GoTo err_0
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai mặt bằng "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            ' The name is its whole first line, as mnughisolieuratep_Click writes it, commas included.
            Tenluoi = LineInput(1)
            ' The header fields must appear in the order mnughisolieuratep_Click writes them: four
            ' counts, then mb, msa, msb and ma.
            Input(1, sdg)
            Input(1, ngoc)
            Input(1, ncanh)
            Input(1, npvi)
            Input(1, mb)
            Input(1, msa)
            Input(1, msb)
            Input(1, ma)
            ' The known-point grid is resized only when its count is positive; with a zero count it
            ' keeps the rows it already has. An observation grid with a zero count is emptied.
            If sdg > 0 Then BangNhapdiemgoc.RowCount = CInt(sdg + 1)
            ' Each observation grid gets one more row than its count.
            If ngoc >= 0 Then BangNhapgocdo.RowCount = CInt(ngoc + 1)
            If ncanh >= 0 Then BangNhapcanhdo.RowCount = CInt(ncanh + 1)
            If npvi >= 0 Then BangNhappvigoc.RowCount = CInt(npvi + 1)
            txttenluoi.Text = Tenluoi
            ' Invariant culture keeps a dot as the decimal separator whatever the system locale.
            txtmb.Text = mb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtmsa.Text = msa.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtmsb.Text = msb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            txtma.Text = ma.ToString(System.Globalization.CultureInfo.InvariantCulture)
            For i = 1 To sdg
                dong = LineInput(1)
                Call TachXau(dong)
                ' TachXau fills MangXau from the line, and a known-point line must give exactly
                ' three fields. The first bad line is shown in the message, and reading stops
                ' there.
                If UBound(MangXau) = 2 Then
                    BangNhapdiemgoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                    BangNhapdiemgoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                    BangNhapdiemgoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                    BangNhapdiemgoc.Rows(i - 1).Cells(2).Value = MangXau(2)
                Else
                    MsgBox("Dòng nhập điểm gốc """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                    FileClose(1)
                    Exit Sub
                End If
            Next 'Ðoc ten diem goc, x, y
            If ngoc <> 0 Then 'neu co goc do
                For i = 1 To ngoc
                    dong = LineInput(1)
                    Call TachXau(dong)
                    ' An angle line needs six fields. Fields 3, 4 and 5 are joined into cell 3 as
                    ' "f3  f4 f5".
                    If UBound(MangXau) = 5 Then
                        BangNhapgocdo.Rows(i - 1).HeaderCell.Value = CStr(i)
                        BangNhapgocdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                        BangNhapgocdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                        BangNhapgocdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                        BangNhapgocdo.Rows(i - 1).Cells(3).Value = MangXau(3) & "  " & MangXau(4) & " " & MangXau(5)
                    Else
                        MsgBox("Dòng nhập góc đo """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        FileClose(1)
                        Exit Sub
                    End If
                Next 'Ðoc ten diem goc, so do, so giay do
            End If
            If ncanh <> 0 Then 'neu co canh do
                For i = 1 To ncanh
                    dong = LineInput(1)
                    Call TachXau(dong)
                    If UBound(MangXau) = 2 Then
                        BangNhapcanhdo.Rows(i - 1).HeaderCell.Value = CStr(i)
                        BangNhapcanhdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                        BangNhapcanhdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                        BangNhapcanhdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                    Else
                        MsgBox("Dòng nhập cạnh đo """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        FileClose(1)
                        Exit Sub
                    End If
                Next 'Ðoc ten diem goc, so do, so giay do
            End If
            If npvi <> 0 Then 'neu co huong
                For i = 1 To npvi
                    dong = LineInput(1)
                    Call TachXau(dong)
                    ' A line for BangNhappvigoc needs five fields. Fields 2 to 4 go into cell 2,
                    ' separated by two spaces each.
                    If UBound(MangXau) = 4 Then
                        BangNhappvigoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                        BangNhappvigoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                        BangNhappvigoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                        BangNhappvigoc.Rows(i - 1).Cells(2).Value = MangXau(2) & "  " & MangXau(3) & "  " & MangXau(4)
                    Else
                        MsgBox("Dòng nhập phương vị """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        FileClose(1)
                        Exit Sub
                    End If
                Next 'Ðoc ten diem goc, so do, so giay do
            End If  '------------------------------------Ðoc tuyen do----------------------------------------------
            ' The route table is emptied first. Every remaining line up to end of file or the first
            ' blank line is one route, placed in column i - 1 with one point name per row.
            Bang3.Clear()
            i = 0
            Do While Not EOF(1)
                dong = LineInput(1)
                If dong = "" Then Exit Do
                Call TachXau(dong)
                i = i + 1
                ' Columns and rows only grow and are never trimmed. A first route of four names
                ' gives at least 2 columns and 5 rows, with the names in column 0, rows 0 to 3.
                If Bang3.ColumnCount <= i Then Bang3.ColumnCount = CInt(i + 1)
                If Bang3.RowCount < UBound(MangXau) + 1 Then Bang3.RowCount = UBound(MangXau) + 2
                For j = 0 To UBound(MangXau)
                    Bang3.Columns(i - 1).HeaderText = "Tuyến " & CStr(i)
                    Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
                Next
            Loop
            FileClose(1)
        End If
        ' Leaving here keeps the normal path from running the error handler below.
        Exit Sub
err_0:
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click

        ' Errors are skipped, so a step that fails does not stop the steps after it.
        On Error Resume Next
        txttenluoi.Text = ""
        txtma.Text = ""
        txtmb.Text = ""
        txtmsa.Text = ""
        txtmsb.Text = ""
        BangNhapdiemgoc.Clear()
        BangNhappvigoc.Clear()
        BangNhapgocdo.Clear()
        BangNhapcanhdo.Clear()
        BangNhapdocao.Clear()
        Bang3.Clear()
        lstTendiem.Items.Clear()
        ' ReDim to -1 leaves these arrays with no elements. Code that loops over diem up to sdm +
        ' sdg - 1 then finds nothing to read.
        ReDim diem(-1)
        ReDim X(-1)
        ReDim Major(-1)
        ReDim Minor(-1)

    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        ' Disposing closes the form without saving or asking first.
        Me.Dispose()
    End Sub

End Class
