' Loads point coordinates from instrument exports (Sokkia, two Topcon layouts) or plain delimited
' lists into the BangDiemgoc grid, and loads or saves a two-section file across Grid1 and Grid2.
' Each reader gets a file name from dlgCommonDialogOpen, reads it as file number 1, hands text to
' TachXau and copies the fields it leaves in MangXau into cells: name, three coordinates, then a
' code. The counter i and the line buffer dong are class fields shared by every handler. The save
' handler writes Grid1 rows, a line "END", then Grid2 rows; the open handler fills Grid1 until a
' blank or END line and Grid2 from the rest.
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps only lines whose first four characters are "08TP" or "02TP"; the point name is taken
    ''' from characters 5 to 20, and everything from character 21 on is split by TachXau into the
    ''' value fields.
    ''' </summary>
    Private Sub mnuSokkiaXYZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSokkiaXYZ.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Sokkia (08TP)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' An empty file name means the dialog was cancelled, so the handler stops before opening
        ' anything.
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub Else
            FileOpen(1, dlgCommonDialogOpen.FileName, Microsoft.VisualBasic.OpenMode.Input)
            ' Under On Error Resume Next a failed open only sets Err, so this check is what stops
            ' reading from a file that is not open.
            If Err.Number <> 0 Then Exit Sub
        Dim tenDiem As String
        Dim Caomay As String
        ' i counts accepted point lines; point i goes into row i-1, and RowCount = i + 1 keeps one
        ' spare row after it.
        i = 0
        Do While Not EOF(1)
            dong = LineInput(1)
            If (gLeft(dong, 4) = "08TP") Or (gLeft(dong, 4) = "02TP") Then
                tenDiem = Trim(Mid(dong, 5, 16))
                Caomay = Mid(dong, 21, Len(dong))
                TachXau(Caomay)
                i = i + 1
                BangDiemgoc.RowCount = i + 1
                BangDiemgoc.Rows(i - 1).HeaderCell.Value = CStr(i)
                ' Yielding to the message loop every 2000 points keeps the form responsive on long
                ' files.
                If i Mod 2000 = 0 Then Application.DoEvents()
                BangDiemgoc.Rows(i - 1).Cells(0).Value = tenDiem
                BangDiemgoc.Rows(i - 1).Cells(1).Value = MangXau(0)
                BangDiemgoc.Rows(i - 1).Cells(2).Value = MangXau(1)
                BangDiemgoc.Rows(i - 1).Cells(3).Value = MangXau(2)
                If UBound(MangXau) >= 3 Then BangDiemgoc.Rows(i - 1).Cells(4).Value = MangXau(3) Else BangDiemgoc.Rows(i - 1).Cells(4).Value = Nothing

                ' An "02TP" line carries one more field, so its last column comes from field 4
                ' instead of field 3 (none when it has no field 4).
                If gLeft(dong, 4) = "08TP" Then
                    BangDiemgoc.Rows(i - 1).Cells(4).Value = MangXau(3)
                End If
                If gLeft(dong, 4) = "02TP" Then
                    BangDiemgoc.Rows(i - 1).Cells(4).Value = If(UBound(MangXau) >= 4, MangXau(4), Nothing)
                End If
            End If 'Sokkia


        Loop
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Joins the whole file into one string, removes Topcon markers, then splits it into records on
    ''' "_+" and fields on "+".
    ''' </summary>
    Private Sub mnuTopconXYZMean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTopconXYZMean.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon XYZ Mean|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub Else
            FileOpen(1, dlgCommonDialogOpen.FileName, Microsoft.VisualBasic.OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
        Dim chuoi As String
        Dim MangDiem() As String

        chuoi = ""
        Do While Not EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            ' Each trimmed line loses its first character and its last five: a 14-character line
            ' keeps characters 2 to 9.
            dong = Mid(dong, 2, Len(dong) - 6)
            chuoi = chuoi + dong
        Loop
        FileClose(1)
        ' Drops everything up to and including the first "_+", so the text before the first record
        ' is skipped; if there is none, InStr gives 0 and only the first character is dropped.
        i = InStr(1, chuoi, "_+", CompareMethod.Text)
        chuoi = Mid(chuoi, i + 2, Len(chuoi))

        ' The loops repeat Replace until no match remains, so matches formed by an earlier removal
        ' are removed as well.
        Do While InStr(chuoi, "_ U") <> 0
            chuoi = Replace(chuoi, "_ U", "")
        Loop
        ' Every lowercase "m" in the text is removed, wherever it occurs.
        Do While InStr(chuoi, "m") <> 0
            chuoi = Replace(chuoi, "m", "")
        Loop
        ' "_*" and "_," become "+", the field separator used by the Split below.
        Do While InStr(chuoi, "_*") <> 0
            chuoi = Replace(chuoi, "_*", "+")
        Loop
        Do While InStr(chuoi, "_,") <> 0
            chuoi = Replace(chuoi, "_,", "+")
        Loop

        MangDiem = Split(chuoi, "_+")

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' One progress step per record; the grid gets one row per record plus a spare row.
        ProgressBar1.Maximum = UBound(MangDiem) + 1
        BangDiemgoc.RowCount = UBound(MangDiem) + 2
        For i = 0 To UBound(MangDiem)
            If i Mod 4000 = 0 Then Application.DoEvents()
            ProgressBar1.Value = i
            TachXau(MangDiem(i))
            ' This Split replaces whatever TachXau left in MangXau, so the fields here are the
            ' "+"-separated parts of the record.
            MangXau = Split(MangDiem(i), "+")

            BangDiemgoc.Rows(i).HeaderCell.Value = CStr(i + 1)
            BangDiemgoc.Rows(i).Cells(0).Value = MangXau(0)
            ' Raw values are divided by 1000 and shown with three decimals: "123456" becomes
            ' "123.456"; Val reads only the leading numeric part.
            BangDiemgoc.Rows(i).Cells(1).Value = Format(Val(MangXau(1)) / 1000, "0.000")
            BangDiemgoc.Rows(i).Cells(2).Value = Format(Val(MangXau(2)) / 1000, "0.000")
            BangDiemgoc.Rows(i).Cells(3).Value = Format(Val(MangXau(3)) / 1000, "0.000")
            ' Field 5 goes into the code column; field 4 is not shown.
            BangDiemgoc.Rows(i).Cells(4).Value = MangXau(5)
        Next
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Same joining of trimmed lines as the Mean reader, but here every "_" and the "x+", "y+",
    ''' "z+" prefixes are removed and the remaining "+" separates records.
    ''' </summary>
    Private Sub mnuTopconXYZCoord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTopconXYZCoord.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon (x+00.._ y+00.. _z+00..)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub Else
            FileOpen(1, dlgCommonDialogOpen.FileName, Microsoft.VisualBasic.OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
        Dim chuoi As String
        Dim MangDiem() As String

        chuoi = ""
        Do While Not EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            dong = Mid(dong, 2, Len(dong) - 6)
            chuoi = chuoi + dong
        Loop
        FileClose(1)
        Do While InStr(chuoi, "_") <> 0
            chuoi = Replace(chuoi, "_", "")
        Loop
        Do While InStr(chuoi, "x+") <> 0
            chuoi = Replace(chuoi, "x+", "")
        Loop
        Do While InStr(chuoi, "y+") <> 0
            chuoi = Replace(chuoi, "y+", "")
        Loop
        Do While InStr(chuoi, "z+") <> 0
            chuoi = Replace(chuoi, "z+", "")
        Loop
        chuoi = Trim(chuoi)
        ' When the text starts with "+", dropping that first character keeps Split from giving an
        ' empty first record.
        chuoi = Mid(chuoi, 2, Len(chuoi))
        MangDiem = Split(chuoi, "+")

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = UBound(MangDiem) + 1
        BangDiemgoc.RowCount = UBound(MangDiem) + 2
        For i = 0 To UBound(MangDiem)
            If i Mod 4000 = 0 Then Application.DoEvents()
            ProgressBar1.Value = i
            ' TachXau splits each record into a name and three values, which are scaled by 1000 as
            ' in the Mean reader; the code column is cleared.
            TachXau(MangDiem(i))
            BangDiemgoc.Rows(i).HeaderCell.Value = CStr(i + 1)
            BangDiemgoc.Rows(i).Cells(0).Value = MangXau(0)
            BangDiemgoc.Rows(i).Cells(1).Value = Format(Val(MangXau(1)) / 1000, "0.000")
            BangDiemgoc.Rows(i).Cells(2).Value = Format(Val(MangXau(2)) / 1000, "0.000")
            BangDiemgoc.Rows(i).Cells(3).Value = Format(Val(MangXau(3)) / 1000, "0.000")
            BangDiemgoc.Rows(i).Cells(4).Value = Nothing
        Next
        ProgressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Tabs and commas are turned into spaces so TachXau sees one kind of separator; FilterIndex 4
    ''' preselects the TXT filter.
    ''' </summary>
    Private Sub mnuCoordStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCoordStandard.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp số liệu gốc (*.SLG)|*.SLG|Tệp số liệu (*.SL)|*.SL|Tệp số toạ độ (*.XYH)|*.XYH|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 4
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub Else
            FileOpen(1, dlgCommonDialogOpen.FileName, Microsoft.VisualBasic.OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
        i = 0
        Do While Not EOF(1)
            dong = LineInput(1)
            Do While InStr(dong, vbTab) <> 0
                dong = Replace(dong, vbTab, " ")
            Loop
            Do While InStr(dong, ",") <> 0
                dong = Replace(dong, ",", " ")
            Loop
            dong = Trim(dong)
            ' Reading stops at the first blank line, so any points after it are not loaded.
            If dong = "" Then Exit Do
            TachXau(dong)

            i = i + 1
            BangDiemgoc.RowCount = i + 1
            BangDiemgoc.Rows(i - 1).HeaderCell.Value = CStr(i)
            BangDiemgoc.Rows(i - 1).Cells(0).Value = MangXau(0)
            BangDiemgoc.Rows(i - 1).Cells(1).Value = MangXau(1)
            BangDiemgoc.Rows(i - 1).Cells(2).Value = MangXau(2)
            BangDiemgoc.Rows(i - 1).Cells(3).Value = MangXau(3)
            ' The fifth field is optional; without it the code is emptied.
            If UBound(MangXau) = 4 Then
                BangDiemgoc.Rows(i - 1).Cells(4).Value = MangXau(4)
            Else
                BangDiemgoc.Rows(i - 1).Cells(4).Value = Nothing
            End If
        Loop
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Name (column 0) and code (column 4) stay as typed; other columns are rewritten with three
    ''' decimals, e.g. "12.3" becomes "12.300" and "abc" becomes "0.000" through Val.
    ''' </summary>
    Private Sub BangDiemgoc_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BangDiemgoc.CellEndEdit
        If (e.ColumnIndex = 0) Or (e.ColumnIndex = 4) Then Exit Sub
        If BangDiemgoc.Rows(e.RowIndex).Cells(e.ColumnIndex).Value <> Nothing Then
            BangDiemgoc.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Format(Val(BangDiemgoc.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), "0.000")
        End If
    End Sub

    ''' <summary>
    ''' Relabels Grid2's headers from the entered row: a row whose first cell is "TRAM" gives
    ''' station captions on four columns, any other row gives point captions on six. Columns 4 and 5
    ''' keep their last captions when a TRAM row is entered.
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

    Private Sub btOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOpen.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp số liệu chuyển đổi (*.SLC)|*.SLC|Tệp số liệu (*.SL)|*.SL|Tệp số toạ độ (*.XYH)|*.XYH|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub Else
            FileOpen(1, dlgCommonDialogOpen.FileName, Microsoft.VisualBasic.OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
        i = 0
        Do While Not EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            If dong = "" Then Exit Do
            TachXau(dong)
            i = i + 1
            ' i is raised before the END test, but it is reset to 0 below, so the END line takes
            ' no row.
            If Trim(MangXau(0)) = "END" Then Exit Do
            Grid1.RowCount = i + 1
            Grid1.Rows(i - 1).HeaderCell.Value = CStr(i)
            Grid1.Rows(i - 1).Cells(0).Value = MangXau(0)
            Grid1.Rows(i - 1).Cells(1).Value = MangXau(1)
            Grid1.Rows(i - 1).Cells(2).Value = MangXau(2)
            Grid1.Rows(i - 1).Cells(3).Value = MangXau(3)
            If UBound(MangXau) = 4 Then
                Grid1.Rows(i - 1).Cells(4).Value = MangXau(4)
            Else
                Grid1.Rows(i - 1).Cells(4).Value = Nothing
            End If
        Loop
        ' The second loop continues on the same open file right after the line that ended the
        ' first, filling Grid2.
        i = 0
        Do While Not EOF(1)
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
            ' Field 4 is always copied; the code column 5 is filled only when the line has exactly
            ' six fields.
            Grid2.Rows(i - 1).Cells(4).Value = MangXau(4)
            If UBound(MangXau) = 5 Then
                Grid2.Rows(i - 1).Cells(5).Value = MangXau(5)
            Else
                Grid2.Rows(i - 1).Cells(5).Value = Nothing
            End If
        Loop
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Writes each row as its cells joined by tabs, with no tab after the last column, then a line
    ''' break; Grid1 comes first, then "END", then Grid2.
    ''' </summary>
    Private Sub btSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSave.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin số liệu "
            .Filter = "Tệp tọa độ chuyển đổi (*.SLC)|*.SLC|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogSave.FileName = "" Then Exit Sub
        FileOpen(2, dlgCommonDialogSave.FileName, Microsoft.VisualBasic.OpenMode.Output)
        For i = 0 To Grid1.RowCount - 1
            For j = 0 To Grid1.ColumnCount - 1
                ' Concatenating with & turns an empty (Nothing) cell into an empty string, so
                ' every row keeps the same number of tabs.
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
        ' Errors skipped by On Error Resume Next are reported once here, after the file is closed.
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, dlgCommonDialogSave.Title)
    End Sub

End Class
