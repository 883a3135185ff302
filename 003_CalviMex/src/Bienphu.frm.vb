' Handles the menu and button events of a data-entry form with four input grids and a route table,
' Bang3. The save handler writes a text file in a fixed order: a name line, a line of four record
' counts, a line of four numbers, the rows of BangNhapdiemgoc, BangNhapgocdo, BangNhapcanhdo and
' BangNhappvigoc, then one line per route. The load handler reads that same order back into the
' grids. Both handlers pass values through shared variables such as Tenluoi, sdg, ngoc, ncanh,
' npvi, mb, msa, msb and ma. The export handler writes the shared diem array to XY.txt as aligned
' columns and can open the result in frmDocument.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmCDNgang

	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Closes the form by disposing it, the same way mnuthoat_Click does.
    ''' </summary>
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Saves the form in the layout that mnunhaptutep_Click reads. Because of On Error Resume Next,
    ''' the only check that stops the handler is the Err test right after FileOpen. Any later error
    ''' is passed over, and the next statement runs.
    ''' </summary>
    Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        Dim dong As String
        On Error Resume Next
        With Me.dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            ' Cancelling the dialog returns before any file is opened or written.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        FileOpen(1, Me.dlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        ' Copies the header values from the text boxes into shared variables. Val reads a leading
        ' number and gives 0 for text that does not start with one.
        Tenluoi = Me.txttenluoi.Text
        mb = Val(Me.txtmb.Text)
        msa = Val(Me.txtmsa.Text)
        msb = Val(Me.txtmsb.Text)
        ma = Val(Me.txtma.Text)
        Call Soluong()
        m = ngoc + ncanh + npvi
        PrintLine(1, Tenluoi)
        PrintLine(1, CStr(sdg) + " " + CStr(ngoc) + " " + CStr(ncanh) + " " + CStr(npvi))
        ' Str puts a space before a non-negative number, so each of these four values is separated
        ' from the next by at least one space.
        PrintLine(1, Str(mb) + " " + Str(msa) + " " + Str(msb) + " " + Str(ma))
        ' Each grid row is printed as separate items on one line, one item per cell. A
        ' BangNhapdiemgoc row has three cells, and a BangNhapgocdo row has four.
        For i = 0 To sdg - 1
            PrintLine(1, BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(1).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(2).Value.ToString)
        Next
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                PrintLine(1, BangNhapgocdo.Rows(i).Cells(0).Value.ToString, BangNhapgocdo.Rows(i).Cells(1).Value.ToString, BangNhapgocdo.Rows(i).Cells(2).Value.ToString, BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
            Next
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                PrintLine(1, BangNhapcanhdo.Rows(i).Cells(0).Value.ToString, BangNhapcanhdo.Rows(i).Cells(1).Value.ToString, BangNhapcanhdo.Rows(i).Cells(2).Value.ToString)
            Next
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                PrintLine(1, BangNhappvigoc.Rows(i).Cells(0).Value.ToString, BangNhappvigoc.Rows(i).Cells(1).Value.ToString, BangNhappvigoc.Rows(i).Cells(2).Value.ToString)
            Next
        End If
        ' m is reused here to count the leading Bang3 columns whose first three rows all hold a
        ' value. Counting stops at the first column that fails this test. For example, if columns
        ' 0 and 1 are full but column 2 has only two cells, m is 2, and column 3 and beyond are
        ' never checked or saved.
        m = 0
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else
                Exit For
            End If
        Next i

        ' Each counted column becomes one line. Its cells are read top-down up to the first empty
        ' cell and joined, each with a space in front, so cells A, B, C give " A B C".
        For i = 0 To m - 1
            k = 0
            dong = ""
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    dong = dong & " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString)
                Else
                    Exit For
                End If
            Next
            PrintLine(1, dong)
        Next i
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Writes the coordinate report to XY.txt in the current working directory, using file number
    ''' 2, then offers to display it.
    ''' </summary>
    Private Sub mnuXuatToado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuXuatToado.Click
        Dim f As Object
        On Error Resume Next
        FileOpen(2, "XY.txt", OpenMode.Output)
        PrintLine(2, "                   KÕt Qu¶ To¹ §é Sau B×nh Sai ")
        ' Centres the name around column 38. For example, a 10-character name gets 38 - 5 = 33
        ' spaces in front.
        PrintLine(2, Space(38 - VB.Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                   ------------------oOo------------------")
        PrintLine(2, "                        Tæng sè ®iÓm    : " & sdm + sdg)
        PrintLine(2, "STT       Tªn §iÓm            X(m)                Y(m)      ")
        ' Covers sdm + sdg entries of diem, starting at index 0.
        For i = 0 To sdm + sdg - 1
            ' The padding aligns the decimal points. Str adds a leading space only to non-negative
            ' numbers, which is why negatives use 13 instead of 14. For example, 123.4567 gets 14
            ' - 4 = 10 spaces, and -123.4567 gets 13 - 4 = 9 spaces, so both have 13 characters
            ' before the point.
            If diem(i).X >= 0 Then
                xau1 = Space(14 - Len(Str(VB.Fix(diem(i).X))))
            End If
            If diem(i).X < 0 Then
                xau1 = Space(13 - Len(Str(VB.Fix(diem(i).X))))
            End If
            If diem(i).Y >= 0 Then
                xau2 = Space(14 - Len(Str(VB.Fix(diem(i).Y))))
            End If
            If diem(i).Y < 0 Then
                xau2 = Space(13 - Len(Str(VB.Fix(diem(i).Y))))
            End If
            ' The index column is 10 characters wide, so index 1 (Str " 1") gets 9 spaces. Point
            ' names are padded to 10 characters; a longer name is written whole, without padding.
            PrintLine(2, i + 1 & (Space(11 - Len(Str(i + 1)))) & diem(i).Ten & Space(Math.Max(0, 10 - Len(diem(i).Ten))) & xau1 & VB6.Format(diem(i).X, "#0.0000") & xau2 & VB6.Format(diem(i).Y, "#0.0000"))
        Next
        FileClose(2)
        ' f holds the MsgBox result. Only Yes loads the file into frmDocument and minimizes this
        ' form, and both branches end the handler.
        f = MsgBox("Đã xuất toạ độ ra tệp: XY.txt. Bạn muốn xem kết quả không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo")
        If f = vbYes Then
            ' sFile here is not the local of mnuHuongdan_Click; it is a variable declared outside
            ' this handler.
            sFile = "XY.txt"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Starts hh.exe on help.chm in the application's folder.
    ''' </summary>
    Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim sFile As String
        sFile = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", sFile)
    End Sub
    ''' <summary>
    ''' Any runtime error jumps to L0, which closes file 1 and shows one generic format message,
    ''' whatever the cause.
    ''' </summary>
    Public Sub mnunhaptutep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnunhaptutep.Click
        On Error GoTo L0
        With Me.dlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai mặt bằng "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If Me.dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, Me.dlgCommonDialogOpen.FileName, OpenMode.Input)
            ' The name is its whole first line, as mnughisolieuratep_Click writes it, commas included.
            Tenluoi = LineInput(1)
            ' Input reads the four counts and the four numbers as delimited fields. These match
            ' the two lines the save handler writes after the name.
            Input(1, sdg)
            Input(1, ngoc)
            Input(1, ncanh)
            Input(1, npvi)
            Input(1, mb)
            Input(1, msa)
            Input(1, msb)
            Input(1, ma)
            ' Each grid gets one row beyond its record count. A known-point count of zero leaves
            ' that grid's row count unchanged; an observation grid with a count of zero is emptied.
            If sdg > 0 Then
                Me.BangNhapdiemgoc.RowCount = sdg + 1
            End If
            If ngoc >= 0 Then
                Me.BangNhapgocdo.RowCount = ngoc + 1
            End If
            If ncanh >= 0 Then
                Me.BangNhapcanhdo.RowCount = ncanh + 1
            End If
            If npvi >= 0 Then
                Me.BangNhappvigoc.RowCount = npvi + 1
            End If
            Me.txttenluoi.Text = Tenluoi
            ' InvariantCulture writes a dot as the decimal separator, whatever the system culture
            ' is.
            Me.txtmb.Text = mb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Me.txtmsa.Text = msa.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Me.txtmsb.Text = msb.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Me.txtma.Text = ma.ToString(System.Globalization.CultureInfo.InvariantCulture)
            ' Each line must split into exactly three fields. On a bad line, the rows already
            ' filled stay in the grids, file 1 is closed and the load stops.
            For i = 1 To sdg
                dong = LineInput(1)
                TachXau(dong)
                If UBound(MangXau) = 2 Then
                    Me.BangNhapdiemgoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Me.BangNhapdiemgoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                    Me.BangNhapdiemgoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                    Me.BangNhapdiemgoc.Rows(i - 1).Cells(2).Value = MangXau(2)
                Else
                    MsgBox("Dòng nhập điểm gốc " + Chr(34) + dong + Chr(34) & " nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                    FileClose(1)
                    Exit Sub
                End If
            Next
            If ngoc <> 0 Then
                For i = 1 To ngoc
                    dong = LineInput(1)
                    TachXau(dong)
                    ' Angle lines need six fields, and the last three are joined into the fourth
                    ' cell. For example, "A B C 12 30 15" gives the cells A, B, C and "12  30 15".
                    If UBound(MangXau) = 5 Then
                        Me.BangNhapgocdo.Rows(i - 1).HeaderCell.Value = CStr(i)
                        Me.BangNhapgocdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                        Me.BangNhapgocdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                        Me.BangNhapgocdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                        Me.BangNhapgocdo.Rows(i - 1).Cells(3).Value = MangXau(3) & "  " & MangXau(4) & " " & MangXau(5)
                    Else
                        MsgBox("Dòng nhập góc đo " + Chr(34) + dong + Chr(34) & " nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        FileClose(1)
                        Exit Sub
                    End If
                Next
            End If
            If ncanh <> 0 Then
                For i = 1 To ncanh
                    dong = LineInput(1)
                    TachXau(dong)
                    If UBound(MangXau) = 2 Then
                        Me.BangNhapcanhdo.Rows(i - 1).HeaderCell.Value = CStr(i)
                        Me.BangNhapcanhdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                        Me.BangNhapcanhdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                        Me.BangNhapcanhdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                    Else
                        MsgBox("Dòng nhập cạnh đo " + Chr(34) + dong + Chr(34) & " nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        FileClose(1)
                        Exit Sub
                    End If
                Next
            End If
            If npvi <> 0 Then
                For i = 1 To npvi
                    dong = LineInput(1)
                    TachXau(dong)
                    ' Lines for BangNhappvigoc need five fields. The last three are joined into
                    ' the third cell, with two spaces between each.
                    If UBound(MangXau) = 4 Then
                        Me.BangNhappvigoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                        Me.BangNhappvigoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                        Me.BangNhappvigoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                        Me.BangNhappvigoc.Rows(i - 1).Cells(2).Value = MangXau(2) & "  " & MangXau(3) & "  " & MangXau(4)
                    Else
                        MsgBox("Dòng nhập phương vị " + Chr(34) + dong + Chr(34) & " nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        FileClose(1)
                        Exit Sub
                    End If
                Next
            End If
            Me.Bang3.Clear()
            i = 0
            ' Route lines are read, into the emptied route table, until end of file or the first
            ' blank line. Line n fills column n-1.
            Do While Not EOF(1)
                dong = LineInput(1)
                If dong = "" Then
                    Exit Do
                Else
                    TachXau(dong)
                    i = i + 1
                    ' Keeps ColumnCount one above the number of route lines read so far. For
                    ' example, after the third line, ColumnCount is at least 4.
                    If Me.Bang3.ColumnCount <= i Then
                        Me.Bang3.ColumnCount = i + 1
                    End If
                    ' Grows RowCount to the field count plus one whenever it is below the field
                    ' count. For example, a 4-field line with 3 rows present gives 5 rows.
                    ' RowCount is never reduced for shorter lines.
                    If Me.Bang3.RowCount < UBound(MangXau) + 1 Then
                        Me.Bang3.RowCount = UBound(MangXau) + 2
                    End If
                    For j = 0 To UBound(MangXau)
                        Me.Bang3.Columns(i - 1).HeaderText = "Tuyến " & i
                        Me.Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
                    Next
                End If
            Loop
            FileClose(1)
        End If
        ' Ends a successful load here, so it does not fall through into the L0 error code.
        Exit Sub
L0:
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    ''' <summary>
    ''' Empties the text boxes, every grid and lstTendiem for a new data set. On Error Resume Next
    ''' lets each later step run even if an earlier one fails.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        Me.txttenluoi.Text = ""
        Me.txtma.Text = ""
        Me.txtmb.Text = ""
        Me.txtmsa.Text = ""
        Me.txtmsb.Text = ""
        Me.BangNhapdiemgoc.Clear()
        Me.BangNhappvigoc.Clear()
        Me.BangNhapgocdo.Clear()
        Me.BangNhapcanhdo.Clear()
        Me.BangNhapdocao.Clear()
        Me.Bang3.Clear()
        Me.lstTendiem.Items.Clear()
    End Sub
    ''' <summary>
    ''' Closes the form by disposing it.
    ''' </summary>
    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub
End Class
