' Loads and saves the input data for a plane-network adjustment form as a line-based text file,
' and wires the open, save, recent-file and help buttons to that code. OpenFileMB reads a name
' line, four counts, four numeric values, then count-sized blocks of control-point, angle, edge
' and azimuth rows, and finally free lines into Bang3 until a blank line or end of file.
' tbSaveFile_Click writes the same layout back from the grids, so the header counts decide how
' many rows each block must hold on reload. Both methods use file number 1 and close it before
' returning.
Imports Autodesk.AutoCAD.Runtime
Partial Friend Class frmBsmb
    Inherits Form

    'dem so dong

    Public Sub OpenFileMB(ByVal FileName As String)
        ' Any runtime error from here on, such as a non-numeric count or reading past the end of
        ' the file, jumps to Loi, which closes file 1 and shows one generic message.
        On Error GoTo Loi
        FileOpen(1, FileName, OpenMode.Input)
        mruList.AddItem(FileName)
        'doc bang cac diem goc
        ' The name is its whole first line, as tbSaveFile_Click writes it, commas included.
        Tenluoi = LineInput(1) : Input(1, sdg) : Input(1, ngoc) : Input(1, ncanh)
        Input(1, npvi) : Input(1, mb) : Input(1, msa) : Input(1, msb)
        Input(1, ma)
        ' Each grid gets one row more than its count, leaving a blank row below the data. A
        ' control-point count of zero leaves that grid's row count unchanged, while the other
        ' three counts accept zero.
        If sdg > 0 Then BangNhapdiemgoc.RowCount = sdg + 1
        If ngoc >= 0 Then BangNhapgocdo.RowCount = ngoc + 1
        If ncanh >= 0 Then BangNhapcanhdo.RowCount = ncanh + 1
        If npvi >= 0 Then BangNhappvigoc.RowCount = npvi + 1
        txttenluoi.Text = Tenluoi
        ' Invariant culture keeps the decimal separator a period, matching the Str and Val used
        ' when saving, so a value such as 1.5 survives a round trip on a machine whose culture
        ' uses a comma.
        txtmb.Text = mb.ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtmsa.Text = msa.ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtmsb.Text = msb.ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtma.Text = ma.ToString(System.Globalization.CultureInfo.InvariantCulture)

        For i = 1 To sdg
            dong = LineInput(1)
            Call TachXau(dong)
            ' A control-point line must split into exactly three tokens (UBound 2); any other
            ' count aborts the whole load with the bad line quoted, and rows already filled stay
            ' in the grid.
            If UBound(MangXau) = 2 Then
                BangNhapdiemgoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                BangNhapdiemgoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                BangNhapdiemgoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                BangNhapdiemgoc.Rows(i - 1).Cells(2).Value = MangXau(2)
            Else
                MsgBox("Dòng nhập điểm gốc """ & dong & """ nhập sai định dạng", vbCritical, "Thông báo")
                FileClose(1)
                Exit Sub
            End If
        Next i
        'doc bang cac goc do
        If ngoc <> 0 Then
            For i = 1 To ngoc
                dong = LineInput(1)
                Call TachXau(dong)
                ' Angle lines need six tokens; the last three are joined into the fourth cell, so
                ' a line "A B C 10 20 30" puts "10  20 30" there.
                If UBound(MangXau) = 5 Then
                    BangNhapgocdo.Rows(i - 1).HeaderCell.Value = CStr(i)
                    BangNhapgocdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                    BangNhapgocdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                    BangNhapgocdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                    BangNhapgocdo.Rows(i - 1).Cells(3).Value = MangXau(3) & "  " & MangXau(4) & " " & MangXau(5)
                Else
                    MsgBox("Dòng nhập góc đo """ & dong & """ nhập sai định dạng", vbCritical, "Thông báo")
                    FileClose(1)
                    Exit Sub
                End If
            Next i
        End If
        ' doc bang cac canh do
        If ncanh <> 0 Then
            For i = 1 To ncanh
                dong = LineInput(1)
                Call TachXau(dong)
                ' Edge lines need three tokens, one per cell.
                If UBound(MangXau) = 2 Then
                    BangNhapcanhdo.Rows(i - 1).HeaderCell.Value = CStr(i)
                    BangNhapcanhdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                    BangNhapcanhdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                    BangNhapcanhdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                Else
                    MsgBox("Dòng nhập cạnh đo """ & dong & """ nhập sai định dạng", vbCritical, "Thông báo")
                    FileClose(1)
                    Exit Sub
                End If
            Next i
        End If
        'doc bang cac phuong vi
        If npvi <> 0 Then
            For i = 1 To npvi
                dong = LineInput(1)
                Call TachXau(dong)
                ' Azimuth lines need five tokens, and the third to fifth share the third cell,
                ' joined by double spaces.
                If UBound(MangXau) = 4 Then
                    BangNhappvigoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                    BangNhappvigoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                    BangNhappvigoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                    BangNhappvigoc.Rows(i - 1).Cells(2).Value = MangXau(2) & "  " & MangXau(3) & "  " & MangXau(4)
                Else
                    MsgBox("Dòng nhập phương vị """ & dong & """ nhập sai định dạng", vbCritical, "Thông báo")
                    FileClose(1)
                    Exit Sub
                End If
            Next i
        End If
        'doc bang 3
        Bang3.Clear()
        i = 0
        Do While Not EOF(1)
            dong = LineInput(1)
            ' A blank line ends the Bang3 section; anything after it is ignored.
            If dong = "" Then Exit Do
            Call TachXau(dong)
            i = i + 1
            ' Each line after the azimuth block becomes one column of Bang3, with its tokens
            ' running down the rows. The grid, emptied above, only grows here, to one column and one
            ' row more than the data needs.
            If Bang3.ColumnCount < i Then Bang3.ColumnCount = i + 1
            ' Rows grow to the longest line's token count plus one, so a line of four tokens makes
            ' at least five rows.
            If Bang3.RowCount < UBound(MangXau) + 2 Then Bang3.RowCount = UBound(MangXau) + 2
            For j = 0 To UBound(MangXau) 'dat tieu de cot
                Bang3.Columns(i - 1).HeaderText = "Tuyến " & CStr(i)
                Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
            Next
        Loop
        FileClose(1)
        Exit Sub
' Reached only through On Error; the normal path has already closed the file and exited above.
Loi:
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng", vbCritical, "Thông báo lỗi")
    End Sub

    Private Sub tbOpenFile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOpenFile.ButtonClick
        ' The new-file handler runs before the dialog, so cancelling still leaves whatever state
        ' that handler sets.
        Call tbNewFile_Click(sender, e)
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai mặt bằng "
            .Filter = "Tệp số liệu mặt bằng (*.MB)|*.MB|Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|" & "Tất cả tệp ( *.* )|*.*" 'cac loai tep
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If Not dlgCommonDialogOpen.FileName = "" Then
            Call OpenFileMB(dlgCommonDialogOpen.FileName)
            Text = "BÌNH SAI LƯỚI MẶT BẰNG " & dlgCommonDialogOpen.FileName
        End If
    End Sub

    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        On Error Resume Next
        ' The caption is updated even after a bad file, because OpenFileMB handles its own errors
        ' and returns normally.
        Call OpenFileMB(mruPath)
        Text = "BÌNH SAI LƯỚI MẶT BẰNG " & mruPath
        Me.Select()
    End Sub


    Private Sub tbSaveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSaveFile.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.MB)|*.MB|Tệp văn bản (*.TXT)|*.TXT|" & "Tất cả tệp ( *.* )|*.*" 'cac loai tep
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' The name was reset to empty before showing the dialog, so an empty name here means
        ' nothing was chosen.
        If dlgCommonDialogSave.FileName = "" Then Exit Sub
        Dim FileName As String
        ' Err is cleared so the check below sees only an error from opening; under Resume Next
        ' that failure would otherwise pass silently and every write would fail too.
        Err.Clear()
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        mruList.AddItem(dlgCommonDialogSave.FileName)
        FileName = dlgCommonDialogSave.FileName

        'Ghi du lieu
        Tenluoi = txttenluoi.Text
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)
        ' The counts printed next, and the loop bounds below, are whatever Soluong leaves in sdg,
        ' ngoc, ncanh and npvi.
        Call Soluong()
        m = ngoc + ncanh + npvi
        PrintLine(1, Tenluoi)
        PrintLine(1, CStr(sdg) & " " & CStr(ngoc) & " " & CStr(ncanh) & " " & CStr(npvi))
        ' Str writes a period decimal and a leading space for non-negative values, which Input
        ' reads back as numbers on load.
        PrintLine(1, Str(mb) & " " & Str(msa) & " " & Str(msb) & " " & Str(ma))
        'Ghi diem goc
        For i = 0 To sdg - 1
            ' PrintLine with several arguments places them in print zones, so fields are separated
            ' by padding spaces, not commas.
            PrintLine(1, BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(1).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(2).Value.ToString)
        Next
        'Ghi goc do
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                PrintLine(1, BangNhapgocdo.Rows(i).Cells(0).Value.ToString, BangNhapgocdo.Rows(i).Cells(1).Value.ToString, BangNhapgocdo.Rows(i).Cells(2).Value.ToString, BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
            Next
        End If
        'Ghi canh do
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                PrintLine(1, BangNhapcanhdo.Rows(i).Cells(0).Value.ToString, BangNhapcanhdo.Rows(i).Cells(1).Value.ToString, BangNhapcanhdo.Rows(i).Cells(2).Value.ToString)
            Next
        End If
        'Ghi phuong vi
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                PrintLine(1, BangNhappvigoc.Rows(i).Cells(0).Value.ToString, BangNhappvigoc.Rows(i).Cells(1).Value.ToString, BangNhappvigoc.Rows(i).Cells(2).Value.ToString)
            Next
        End If
        'tinh so cot cua bang 3
        m = 0
        ' Only the leading run of columns whose first three rows all hold values is saved; the
        ' first column failing that stops the count. Example: columns 1 and 2 full, column 3
        ' missing its second row, gives m = 2.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else
                Exit For
            End If
        Next

        For i = 0 To m - 1
            k = 0
            Dim dong As String = ""
            ' Each column becomes one line, its cells read downward until the first empty one,
            ' each prefixed by a space: cells P1, P2, P3 give " P1 P2 P3".
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    dong = dong & " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString)
                Else
                    Exit For
                End If
            Next
            PrintLine(1, dong)
        Next
        FileClose(1)
        Text = "BÌNH SAI LƯỚI MẶT BẰNG " & FileName
        ' The save button stays disabled until something else re-enables it.
        tbSaveFile.Enabled = False

    End Sub

    Private Sub tbHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHelp.Click
        Dim Myhelp As String
        ' The help file is expected beside the application and opened through the Windows HTML
        ' Help viewer.
        Myhelp = My.Application.Info.DirectoryPath & "\help.chm"
        System.Diagnostics.Process.Start("hh.exe", Myhelp)
    End Sub

End Class
