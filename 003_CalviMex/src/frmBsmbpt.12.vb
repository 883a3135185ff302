' Runs the toolbar and file actions of a horizontal network adjustment form: it resets the inputs,
' loads and saves a network data file, opens recent files, imports point heights and opens help.
' OpenFileMB and tbSaveFile_Click share one text layout. It starts with a name line, a line of
' four counts and a line of four accuracy values. Then come known points, angles, distances and
' bearings in that order, and finally one line per route. Both routines use file number 1 and
' shared variables (the counts, i, j, dong, MangXau), so their file work must not overlap. TachXau
' splits a line into MangXau, and each reader checks UBound(MangXau) to get the field count.
Partial Class frmBsmbpt
    Inherits System.Windows.Forms.Form

    Private Sub CmdNhapdocao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNhapdocao.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu độ cao điểm"
            .Filter = "Tệp số liệu (*.H)|*.H|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            i = 0
            ' The first line is read and thrown away, so the data must start on the second line.
            dong = LineInput(1)
            Do While Not EOF(1)
                dong = LineInput(1)
                dong = Trim(dong)
                ' A blank line ends the import even when more lines follow it.
                If dong = "" Then Exit Do
                TachXau((dong))
                ' Only lines that split into exactly two fields become rows, and i counts only
                ' those accepted lines.
                If UBound(MangXau) = 1 Then
                    i = i + 1
                    If UBound(MangXau) = 1 Then
                        ' RowCount stays one past the filled rows: with i = 3 the grid has four
                        ' rows, and row index 2 gets the header "3".
                        BangNhapdocao.RowCount = i + 1
                        BangNhapdocao.Rows(i - 1).HeaderCell.Value = CStr(i)
                        BangNhapdocao.Rows(i - 1).Cells(0).Value = MangXau(0)
                        BangNhapdocao.Rows(i - 1).Cells(1).Value = MangXau(1)
                    Else
                        MsgBox("Dòng nhập độ cao """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        My.Forms.frmDocument.rtfText.LoadFile(dlgCommonDialogOpen.FileName, RichTextBoxStreamType.PlainText)
                        FileClose(1)
                        Exit Sub
                    End If
                Else
                    ' A line with the wrong field count is reported and skipped, and reading goes
                    ' on with the next line.
                    MsgBox("Dòng có chuỗi """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                End If
            Loop
            FileClose(1)
        End If
    End Sub

    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        On Error Resume Next
        txttenluoi.Text = ""
        txtma.Text = 0.01
        txtmb.Text = 5
        txtmsa.Text = 3
        txtmsb.Text = 2
        ' Every input grid, the route grid Bang3 and the point-name list are emptied, so a later
        ' open starts from nothing.
        BangNhapdiemgoc.Clear()
        BangNhappvigoc.Clear()
        BangNhapgocdo.Clear()
        BangNhapcanhdo.Clear()
        BangNhapdocao.Clear()
        Bang3.Clear()
        lstTendiem.Items.Clear()
        Me.Text = "BÌNH SAI LƯỚI MẶT BẰNG"
    End Sub
    Public Sub OpenFileMB(ByVal FileName As String)
        ' Any runtime error while reading, such as a missing file or a value Input cannot convert,
        ' jumps to L0, which closes file 1 and shows one format message.
        On Error GoTo L0
        FileOpen(1, FileName, OpenMode.Input)
        ' The path joins the recent list before any content is read, so a file that fails to load
        ' still appears there.
        mruList.AddItem(FileName)
        ' The name is its whole first line, as tbSaveFile_Click writes it, commas included.
        Tenluoi = LineInput(1)
        ' The four counts and then mb, msa, msb and ma are taken in this fixed order, which is the
        ' order tbSaveFile_Click writes them.
        Input(1, sdg)
        Input(1, ngoc)
        Input(1, ncanh)
        Input(1, npvi)
        Input(1, mb)
        Input(1, msa)
        Input(1, msb)
        Input(1, ma)
        ' Each grid gets one more row than its count; a zero count leaves the known-point grid's
        ' row count as it was and empties an observation grid.
        If sdg > 0 Then BangNhapdiemgoc.RowCount = sdg + 1
        If ngoc >= 0 Then BangNhapgocdo.RowCount = ngoc + 1
        If ncanh >= 0 Then BangNhapcanhdo.RowCount = ncanh + 1
        If npvi >= 0 Then BangNhappvigoc.RowCount = npvi + 1
        txttenluoi.Text = Tenluoi
        txtmb.Text = mb.ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtmsa.Text = msa.ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtmsb.Text = msb.ToString(System.Globalization.CultureInfo.InvariantCulture)
        txtma.Text = ma.ToString(System.Globalization.CultureInfo.InvariantCulture)
        ' Sections must follow in order, each with exactly as many lines as its count. A line with
        ' the wrong field count closes the file and stops loading, and the sections read before it
        ' stay filled.
        For i = 1 To sdg
            dong = LineInput(1)
            TachXau(dong)
            If UBound(MangXau) = 2 Then
                BangNhapdiemgoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                BangNhapdiemgoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                BangNhapdiemgoc.Rows(i - 1).Cells(2).Value = MangXau(2)
            Else
                MsgBox("Dòng nhập điểm gốc """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                FileClose(1)
                Exit Sub
            End If
        Next
        If ngoc <> 0 Then

            For i = 1 To ngoc
                dong = LineInput(1)
                TachXau(dong)
                ' An angle line has six fields, and the last three are joined into one cell:
                ' fields "12", "30", "45" become "12  30 45".
                If UBound(MangXau) = 5 Then
                    BangNhapgocdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                    BangNhapgocdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                    BangNhapgocdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                    BangNhapgocdo.Rows(i - 1).Cells(3).Value = MangXau(3) & "  " & MangXau(4) & " " & MangXau(5)
                Else
                    MsgBox("Dòng nhập góc đo """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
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
                    BangNhapcanhdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                    BangNhapcanhdo.Rows(i - 1).Cells(1).Value = MangXau(1)
                    BangNhapcanhdo.Rows(i - 1).Cells(2).Value = MangXau(2)
                Else
                    MsgBox("Dòng nhập cạnh đo """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                    FileClose(1)
                    Exit Sub
                End If
            Next
        End If
        If npvi <> 0 Then

            For i = 1 To npvi
                dong = LineInput(1)
                TachXau(dong)
                ' A bearing line has five fields, and the last three are joined into one cell:
                ' "12", "30", "45" become "12  30  45".
                If UBound(MangXau) = 4 Then
                    BangNhappvigoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                    BangNhappvigoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                    BangNhappvigoc.Rows(i - 1).Cells(2).Value = MangXau(2) & "  " & MangXau(3) & "  " & MangXau(4)
                Else
                    MsgBox("Dòng nhập phương vị """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                    FileClose(1)
                    Exit Sub
                End If
            Next
        End If
        ' Nhập bảng 3
        Bang3.Clear()
        i = 0
        ' Every remaining line up to the first blank one is a route. Route i fills column i-1 from
        ' top to bottom of the emptied grid, and the grid grows to fit the longest route.
        Do While Not EOF(1)
            dong = LineInput(1)
            ' Unlike the height import, the line is not trimmed before this check.
            If dong = "" Then Exit Do
            TachXau(dong)
            i = i + 1
            ' ColumnCount stays one past the route count: it is 2 after the first route and 4
            ' after the third.
            If Bang3.ColumnCount <= i Then Bang3.ColumnCount = i + 1
            ' Rows only grow: a three-point route (UBound 2) needs four rows, and a shorter later
            ' route leaves that count as it is.
            If Bang3.RowCount < UBound(MangXau) + 2 Then
                Bang3.RowCount = UBound(MangXau) + 2
            End If
            For j = 0 To UBound(MangXau)
                Bang3.Columns(i - 1).HeaderText = "Tuyến " & i
                Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
            Next j
        Loop
        FileClose(1)
        ' This exit keeps the normal path from falling into the L0 handler.
        Exit Sub
L0:     FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    Private Sub tbOpenFile_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOpenFile.ButtonClick
        ' The form is reset before the dialog opens, so cancelling still leaves the inputs empty.
        tbNewFile_Click(sender, e)
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai mặt bằng "

            .Filter = "Tệp số liệu mặt bằng (*.MB)|*.MB|Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        OpenFileMB(dlgCommonDialogOpen.FileName)
        Me.Text = "BÌNH SAI LƯỚI MẶT BẰNG " & dlgCommonDialogOpen.FileName
    End Sub
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        On Error Resume Next
        ' Unlike the toolbar open, this path does not reset the form through tbNewFile_Click
        ' first, and OpenFileMB reports its own errors.
        OpenFileMB(mruPath)
        Me.Text = "BÌNH SAI LƯỚI MẶT BẰNG " & mruPath
        Me.Select()
    End Sub
    Private Sub tbSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSaveFile.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.MB)|*.MB|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' The dialog result is not checked, so clearing FileName first is what makes a
            ' cancelled dialog leave an empty name for the test below.
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogSave.FileName = "" Then Exit Sub

        ' Err is cleared so the check below sees only a failure from FileOpen, such as a path that
        ' cannot be written.
        Err.Clear()
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        mruList.AddItem(dlgCommonDialogSave.FileName)
        Dim TenFile As String
        TenFile = dlgCommonDialogSave.FileName
        ' The values are re-read from the text boxes. Val takes the leading number and gives 0 for
        ' text that does not start with one.
        Tenluoi = txttenluoi.Text
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)
        Soluong() 'đếm số điểm gốc số cạnh đo góc đo số phương vị góc số cạnh biết tọa độ
        m = ngoc + ncanh + npvi

        PrintLine(1, Tenluoi)
        ' The counts go on one line separated by spaces, where OpenFileMB reads them back with
        ' Input.
        PrintLine(1, sdg & " " & ngoc & " " & ncanh & " " & npvi)
        ' Str puts a leading space before a non-negative number, so these values are separated by
        ' two spaces.
        PrintLine(1, Str(mb) & " " & Str(msa) & " " & Str(msb) & " " & Str(ma))
        For i = 0 To sdg - 1
            ' Only the first sdg rows are written, so the grid rows must agree with the counts
            ' Soluong sets.
            PrintLine(1, BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(1).Value.ToString, BangNhapdiemgoc.Rows(i).Cells(2).Value.ToString)
        Next
        ' In ra góc đo
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                PrintLine(1, BangNhapgocdo.Rows(i).Cells(0).Value.ToString, BangNhapgocdo.Rows(i).Cells(1).Value.ToString, BangNhapgocdo.Rows(i).Cells(2).Value.ToString, BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
            Next
        End If
        ' IN RA CẠNH ĐO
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
        ' NHẬP MẢNG 3
        m = 0
        For i = 0 To Bang3.ColumnCount - 1
            ' Only the leading run of columns with values in all of their first three rows is
            ' saved. The first column that lacks one ends the scan, so a route needs at least
            ' three points and any columns after a gap are left out.
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else
                Exit For
            End If
        Next
        For i = 0 To m - 1
            k = 0
            Dim St3 As String = ""
            ' A route is its column's values from the top down to the first empty cell, each
            ' trimmed and preceded by a space: A, B, C gives " A B C".
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    St3 = St3 & " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString)
                Else
                    Exit For
                End If
            Next
            PrintLine(1, St3)
        Next
        FileClose(1)
        Me.Text = "BÌNH SAI LƯỚI MẶT BẰNG " & TenFile
        tbSaveFile.Enabled = False
    End Sub

    Private Sub tbHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbHelp.Click
        Dim MyFileName As String = My.Application.Info.DirectoryPath & "\help.chm"
        ' hh.exe is the Windows HTML Help viewer, and help.chm is looked for in the application
        ' folder.
        System.Diagnostics.Process.Start("hh.exe", MyFileName)
    End Sub
End Class
