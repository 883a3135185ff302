' Handles the detail form's grid events and its coordinate import and export commands. Each import
' handler asks for a file through dlgCommonDialogOpen and reads it line by line through file
' number 1. It splits text with TachXau and fills BangDiemgoc, Grid1 or Grid2 row by row, using
' the shared variables dong, i and MangXau declared outside these methods. btOpen and btSave share
' one layout: Grid1 rows, a line with END, then Grid2 rows, all tab-separated. The RowEnter
' handlers relabel column headers depending on whether the current row is a station row marked
' TRAM, and CellEndEdit rounds numeric cells to three decimals.
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a row becomes current. The accented station marker is first rewritten to
    ''' unaccented TRAM, so the single test below, and any later comparison, sees one spelling.
    ''' Station rows get station headings, while other rows rename only column 0 and then call
    ''' Change.
    ''' </summary>
    Private Sub Bangdiemdo_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bangdiemdo.RowEnter
        If (Bangdiemdo.Rows(e.RowIndex).Cells(0).Value = "TRẠM") Then Bangdiemdo.Rows(e.RowIndex).Cells(0).Value = "TRAM"
        If Bangdiemdo.Rows(e.RowIndex).Cells(0).Value = "TRAM" Then
            Bangdiemdo.Columns(0).HeaderCell.Value = "TRẠM MÁY"
            Bangdiemdo.Columns(1).HeaderCell.Value = "TÊN TRẠM"
            Bangdiemdo.Columns(2).HeaderCell.Value = "TÊN HƯỚNG"
            Bangdiemdo.Columns(3).HeaderCell.Value = "GÓC QUY 0"
            ' Columns 0 to 3 are always relabelled, but the fifth heading is set only when the
            ' grid has at least five columns.
            If Bangdiemdo.ColumnCount >= 5 Then Bangdiemdo.Columns(4).HeaderCell.Value = "CAO MÁY"
        Else
            Bangdiemdo.Columns(0).HeaderCell.Value = "Tên điểm đo"
            Change()
        End If
    End Sub

    ''' <summary>
    ''' The menu item reuses the button handler, so both paths run the same calculation.
    ''' </summary>
    Private Sub mnuTinhXYH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTinhXYH.Click
        CmdTinhXYH_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The menu item reuses the display button handler.
    ''' </summary>
    Private Sub mnuHienThi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHienThi.Click
        CmdHienThi_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Imports Sokkia coordinate records, keeping only lines that start with 08TP or 02TP. Other
    ''' lines are skipped without adding rows. Characters 5 to 20 hold the point name, and
    ''' everything from character 21 on is passed to TachXau as the coordinate fields.
    ''' </summary>
    Private Sub mnuSokkiaXYZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSokkiaXYZ.Click
        ' With Resume Next, a failing statement is skipped and reading goes on. Only the file open
        ' is checked for an error afterwards.
        On Error Resume Next
        Dim pointName, dong1 As String
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Sokkia (08TP)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Clearing the name first means a cancelled dialog leaves FileName empty, and the test
            ' below treats that as no file chosen.
            .FileName = ""
            .ShowDialog()
        End With
        If Not (dlgCommonDialogOpen.FileName = "") Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            i = 0
            Do While Not EOF(1)
                dong = LineInput(1)
                If gLeft(dong, 4) = "08TP" Or gLeft(dong, 4) = "02TP" Then
                    ' For example, a name "P12" padded with spaces to 16 characters comes out as
                    ' "P12" after Trim.
                    pointName = Trim(Mid(dong, 5, 16))
                    dong1 = Mid(dong, 21, Len(dong))
                    TachXau(dong1)
                    i = i + 1
                    ' Setting RowCount to one past the record count keeps a spare row at the end,
                    ' and record i goes into row i-1.
                    BangDiemgoc.RowCount = i + 1
                    BangDiemgoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                    ' Lets the form repaint every 2000 records while a large file is read.
                    If i Mod (2000) = 0 Then Application.DoEvents()
                    BangDiemgoc.Rows(i - 1).Cells(0).Value = pointName
                    BangDiemgoc.Rows(i - 1).Cells(1).Value = MangXau(0)
                    BangDiemgoc.Rows(i - 1).Cells(2).Value = MangXau(1)
                    BangDiemgoc.Rows(i - 1).Cells(3).Value = MangXau(2)
                    If UBound(MangXau) >= 3 Then BangDiemgoc.Rows(i - 1).Cells(4).Value = MangXau(3) Else BangDiemgoc.Rows(i - 1).Cells(4).Value = Nothing
                    ' 08TP rows keep field 3 in column 4, while 02TP rows replace it with field 4 (or none).
                    If gLeft(dong, 4) = "08TP" Then BangDiemgoc.Rows(i - 1).Cells(4).Value = MangXau(3)
                    If gLeft(dong, 4) = "02TP" Then BangDiemgoc.Rows(i - 1).Cells(4).Value = If(UBound(MangXau) >= 4, MangXau(4), Nothing)
                End If
            Loop
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Topcon mean files are read as one joined string. Each trimmed line loses its first character
    ''' and its last five characters, so a 20-character line keeps characters 2 to 15. The pieces
    ''' are then joined with no separator.
    ''' </summary>
    Private Sub mnuTopconXYZMean_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTopconXYZMean.Click
        On Error Resume Next
        Dim ghi1 As String
        Dim Mang() As String
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon XYZ Mean|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If Not (dlgCommonDialogOpen.FileName = "") Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            ghi1 = ""
            Do While Not EOF(1)
                dong = LineInput(1)
                dong = Trim(dong)
                dong = Mid(dong, 2, Len(dong) - 6)
                ghi1 = ghi1 & dong
            Loop
            FileClose(1)
            ' Drops everything up to and including the first "_+" (case-insensitive). If "_+" is
            ' absent, InStr gives 0 and only the first character is dropped.
            i = InStr(1, ghi1, "_+", CompareMethod.Text)
            ghi1 = Mid(ghi1, i + 2, Len(ghi1))
            ' Each loop repeats until no match is left, so matches formed by an earlier removal
            ' are also handled. The "_ U" spacer and every lowercase m are removed, and "_*" and
            ' "_," become "+". The string can then be split into records on "_+" and each record
            ' into fields on "+".
            Do While InStr(ghi1, "_ U", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "_ U", "", 1, , CompareMethod.Binary)
            Loop
            Do While InStr(ghi1, "m", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "m", "", 1, , CompareMethod.Binary)
            Loop
            Do While InStr(ghi1, "_*", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "_*", "+", 1, , CompareMethod.Binary)
            Loop
            Do While InStr(ghi1, "_,", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "_,", "+", 1, , CompareMethod.Binary)
            Loop
            Mang = Split(ghi1, "_+")
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ' Progress values run from 0 to UBound, one step per record.
            ProgressBar1.Maximum = UBound(Mang) + 1
            ' Gives one row more than there are records; for example, 3 records give UBound 2 and
            ' 4 rows.
            BangDiemgoc.RowCount = UBound(Mang) + 2
            For i = 0 To UBound(Mang)
                ' DoEvents also runs on the first record, because 0 Mod 4000 is 0.
                If i Mod (4000) = 0 Then Application.DoEvents()
                ProgressBar1.Value = i
                TachXau(Mang(i))
                ' The fields used below come from this Split on "+", which replaces whatever
                ' TachXau left in MangXau.
                MangXau = Split(Mang(i), "+")
                BangDiemgoc.Rows(i).HeaderCell.Value = CStr(i + 1)
                BangDiemgoc.Rows(i).Cells(0).Value = MangXau(0)
                ' Coordinates are divided by 1000 and shown with three decimals, so 1234567
                ' becomes 1234.567. Val gives 0 for text that does not start with a number.
                BangDiemgoc.Rows(i).Cells(1).Value = Format(Val(MangXau(1)) / 1000, "0.000")
                BangDiemgoc.Rows(i).Cells(2).Value = Format(Val(MangXau(2)) / 1000, "0.000")
                BangDiemgoc.Rows(i).Cells(3).Value = Format(Val(MangXau(3)) / 1000, "0.000")
                ' Field 4 is not used, and field 5 goes into the last column.
                BangDiemgoc.Rows(i).Cells(4).Value = MangXau(5)
            Next
            ProgressBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Topcon x/y/z files are joined the same way as the mean format. Then every underscore and
    ''' every "x+", "y+" and "z+" label is removed, the result is trimmed and its first character
    ''' dropped, and the rest is split into records on "+".
    ''' </summary>
    Private Sub mnuTopconXYZCoord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTopconXYZCoord.Click
        On Error Resume Next
        Dim ghi1 As String
        Dim Mang() As String
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon (x+00.._ y+00.. _z+00..)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If Not (dlgCommonDialogOpen.FileName = "") Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            ghi1 = ""
            Do While Not EOF(1)
                dong = LineInput(1)
                dong = Trim(dong)
                dong = Mid(dong, 2, Len(dong) - 6)
                ghi1 = ghi1 & dong
            Loop
            FileClose(1)

            Do While InStr(ghi1, "_", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "_", "", 1, , CompareMethod.Binary)
            Loop

            Do While InStr(ghi1, "x+", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "x+", "", 1, , CompareMethod.Binary)
            Loop
            Do While InStr(ghi1, "y+", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "y+", "", 1, , CompareMethod.Binary)
            Loop
            Do While InStr(ghi1, "z+", CompareMethod.Binary) <> 0
                ghi1 = Replace(ghi1, "z+", "", 1, , CompareMethod.Binary)
            Loop
            ghi1 = Trim(ghi1)
            ghi1 = Mid(ghi1, 2, Len(ghi1))

            Mang = Split(ghi1, "+")
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = UBound(Mang) + 1
            BangDiemgoc.RowCount = UBound(Mang) + 2
            For i = 0 To UBound(Mang)
                If i Mod (4000) = 0 Then Application.DoEvents()
                ProgressBar1.Value = i
                ' Each record goes to TachXau, whose first four fields fill the name and X, Y, Z.
                ' Column 4 is always cleared for this format.
                TachXau(Mang(i))
                BangDiemgoc.Rows(i).HeaderCell.Value = CStr(i + 1)
                BangDiemgoc.Rows(i).Cells(0).Value = MangXau(0)
                ' Uses the same division by 1000 and three-decimal format as the mean import.
                BangDiemgoc.Rows(i).Cells(1).Value = Format(Val(MangXau(1)) / 1000, "0.000")
                BangDiemgoc.Rows(i).Cells(2).Value = Format(Val(MangXau(2)) / 1000, "0.000")
                BangDiemgoc.Rows(i).Cells(3).Value = Format(Val(MangXau(3)) / 1000, "0.000")
                BangDiemgoc.Rows(i).Cells(4).Value = Nothing
            Next
            ProgressBar1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Reads plain coordinate text whose fields may be separated by tabs, commas or spaces. For
    ''' example, "P1,100.5,200.25,12" becomes "P1 100.5 200.25 12" before TachXau splits it. The
    ''' dialog opens on the text filter, index 4.
    ''' </summary>
    Private Sub mnuCoordStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCoordStandard.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp số liệu gốc (*.SLG)|*.SLG|Tệp số liệu (*.SL)|*.SL|Tệp số toạ độ (*.XYH)|*.XYH|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 4
            .FileName = ""
            .ShowDialog()
        End With
        If Not (dlgCommonDialogOpen.FileName = "") Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            i = 0
            Do While Not EOF(1)
                dong = LineInput(1)
                Do While InStr(dong, vbTab) <> 0
                    dong = Replace(dong, vbTab, " ", 1, , CompareMethod.Binary)
                Loop
                Do While InStr(dong, ",") <> 0
                    dong = Replace(dong, ",", " ", 1, , CompareMethod.Binary)
                Loop
                dong = Trim(dong)
                ' A blank line ends the import, so any lines after it are ignored.
                If dong = "" Then Exit Do
                TachXau(dong)
                i = i + 1
                BangDiemgoc.RowCount = i + 1
                BangDiemgoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                BangDiemgoc.Rows(i - 1).Cells(0).Value = MangXau(0)
                BangDiemgoc.Rows(i - 1).Cells(1).Value = MangXau(1)
                BangDiemgoc.Rows(i - 1).Cells(2).Value = MangXau(2)
                BangDiemgoc.Rows(i - 1).Cells(3).Value = MangXau(3)
                ' A fifth column is filled only when the line has exactly five fields, and emptied otherwise.
                If UBound(MangXau) = 4 Then BangDiemgoc.Rows(i - 1).Cells(4).Value = MangXau(4) Else BangDiemgoc.Rows(i - 1).Cells(4).Value = Nothing
            Loop
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' After an edit, cells outside column 0 and column 4 are rewritten as numbers with three
    ''' decimals. For example, "12.3456" becomes "12.346" and "abc" becomes "0.000", while cleared
    ''' cells stay empty.
    ''' </summary>
    Private Sub BangDiemgoc_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BangDiemgoc.CellEndEdit
        If e.ColumnIndex <> 0 And e.ColumnIndex <> 4 Then
            If BangDiemgoc.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> Nothing Then BangDiemgoc.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Format(Val(BangDiemgoc.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), "0.000")
        End If
    End Sub

    ''' <summary>
    ''' Switches Grid2's headers the same way: station rows relabel four columns and other rows
    ''' relabel six. Grid2 must therefore have at least six columns when a non-station row is
    ''' entered.
    ''' </summary>
    Private Sub Grid2_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid2.RowEnter
        If Grid2.Rows(e.RowIndex).Cells(0).Value = "TRAM" Then
            Grid2.Columns(0).HeaderCell.Value = "TRẠM MÁY"
            Grid2.Columns(1).HeaderCell.Value = "TÊN TRẠM"
            Grid2.Columns(2).HeaderCell.Value = "TÊN HƯỚNG"
            Grid2.Columns(3).HeaderCell.Value = "CAO MÁY (m)"
        Else
            Grid2.Columns(0).HeaderCell.Value = "Tên điểm đo"
            Grid2.Columns(1).HeaderCell.Value = "Tọa độ X"
            Grid2.Columns(2).HeaderCell.Value = "Tọa độ Y"
            Grid2.Columns(3).HeaderCell.Value = "Tọa độ Z"
            Grid2.Columns(4).HeaderCell.Value = "Cao gương"
            Grid2.Columns(5).HeaderCell.Value = "Mã điểm"
        End If
    End Sub

    ''' <summary>
    ''' Loads the layout written by btSave into two grids from one open file. The first loop fills
    ''' Grid1 until a blank line or a line whose first field is END. The second loop continues from
    ''' the next line into Grid2 until a blank line or the end of the file.
    ''' </summary>
    Private Sub btOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOpen.Click
        On Error Resume Next

        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp số liệu chuyển đổi (*.SLC)|*.SLC|Tệp số liệu (*.SL)|*.SL|Tệp số toạ độ (*.XYH)|*.XYH|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            ' Mở tệp tin mới chon
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub

            i = 0
            Do While EOF(1) = False ' Lặp cho tới hết tệp tin

                dong = LineInput(1)
                dong = Trim(dong)
                If dong = "" Then Exit Do
                TachXau(dong)
                ' The counter is raised before the END test, but no row is written for the END
                ' line, and the second loop resets the counter anyway.
                i = i + 1
                If Trim(MangXau(0)) = "END" Then Exit Do
                Grid1.RowCount = i + 1
                Grid1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Grid1.Rows(i - 1).Cells(0).Value = MangXau(0)
                Grid1.Rows(i - 1).Cells(1).Value = MangXau(1)
                Grid1.Rows(i - 1).Cells(2).Value = MangXau(2)
                Grid1.Rows(i - 1).Cells(3).Value = MangXau(3)
                If UBound(MangXau) = 4 Then Grid1.Rows(i - 1).Cells(4).Value = MangXau(4) Else Grid1.Rows(i - 1).Cells(4).Value = Nothing
            Loop

            'Đọc toạ độ điểm đo
            i = 0
            ' Reading carries on from the line after END, because file number 1 stays open between
            ' the two loops.
            Do While EOF(1) = False ' Lặp cho tới hết tệp tin

                dong = LineInput(1)
                dong = Trim(dong)
                If dong = "" Then Exit Do
                TachXau(dong)
                i = i + 1
                Grid2.RowCount = i + 1
                Grid2.Rows(i - 1).HeaderCell.Value = CStr(i)
                Grid2.Rows(i - 1).Cells(0).Value = MangXau(0)
                Grid2.Rows(i - 1).Cells(1).Value = MangXau(1)
                Grid2.Rows(i - 1).Cells(2).Value = MangXau(2)
                Grid2.Rows(i - 1).Cells(3).Value = MangXau(3)
                ' Every Grid2 line must have at least five fields. The sixth is read only when
                ' there are exactly six, and emptied otherwise.
                Grid2.Rows(i - 1).Cells(4).Value = MangXau(4)
                If UBound(MangXau) = 5 Then Grid2.Rows(i - 1).Cells(5).Value = MangXau(5) Else Grid2.Rows(i - 1).Cells(5).Value = Nothing
            Loop
            FileClose(1) 'Đóng lại tệp tin
        End If

    End Sub

    ''' <summary>
    ''' Writes Grid1, then an END line, then Grid2. Cells are joined by tabs with no tab after the
    ''' last cell, and each row ends with CRLF, matching what btOpen reads.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSave.Click
        On Error Resume Next
        With dlgCommonDialogSave

            .Title = "Lưu tệp tin số liệu "
            .Filter = "Tệp tọa độ chuyển đổi (*.SLC)|*.SLC|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' An empty name means the dialog was cancelled, because the name is cleared before the
        ' dialog is shown.
        If dlgCommonDialogSave.FileName = "" Then Exit Sub
        FileOpen(2, dlgCommonDialogSave.FileName, OpenMode.Output)
        For i = 0 To Grid1.RowCount - 1
            For j = 0 To Grid1.ColumnCount - 1
                Print(2, Grid1.Rows(i).Cells(j).Value & IIf(j = Grid1.ColumnCount - 1, "", vbTab))
            Next
            Print(2, vbCrLf)
        Next
        PrintLine(2, "END")
        For i = 0 To Grid2.RowCount - 1
            For j = 0 To Grid2.ColumnCount - 1
                Print(2, Grid2.Rows(i).Cells(j).Value & IIf(j = Grid2.ColumnCount - 1, "", vbTab))
            Next
            Print(2, vbCrLf)
        Next
        FileClose(2)
        ' Under Resume Next, errors while writing do not stop the loops. A single message is shown
        ' at the end if Err still holds an error.
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, dlgCommonDialogSave.Title)
    End Sub

End Class
