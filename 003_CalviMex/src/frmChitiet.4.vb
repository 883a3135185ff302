' Imports survey data from total-station text files into the form's grids: IDX files through the
' Leica menu item and RAW files through the Nikon one. Each menu handler shows the shared open
' dialog and, when a file was chosen, passes the path to its reader. The reader opens the file on
' file number 1, adds it to the recent-file list and closes it in a Finally block. Rows are
' appended to Bangdiemdo through the counter ndo, each station row followed by its observation
' rows, and the RAW reader also fills BangDiemgoc through ndiem. Fields are taken by position from
' MangXau after each line is split.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    'Cắt đuôi Số liệu IDX Leica đo toàn đạc
    Sub OpenFileIDX(ByVal FileName As String)
        ' A failing statement, such as one on a short or malformed line, stops the import and
        ' the file is closed.
        FileOpen(1, FileName, OpenMode.Input)
        Try
        ' The path goes into the recent list before any line is read, so it stays there even when
        ' parsing stops on an error.
        mruList.AddItem(FileName) 'add to recent file
        ' Madiem is cleared here and never set in this reader, so column 5 of every row it writes
        ' is empty.
        ndo = 0
        Madiem = ""
        Do While Not (EOF(1))
            dong = LineInput(1)
            dong = Trim(dong)
            ' Replace already swaps every tab, so this loop body runs at most once; tabs become
            ' spaces so a tab-padded SETUP line still matches.
            Do While InStr(dong, vbTab)

                dong = Replace(dong, vbTab, " ")
            Loop
            dong = Trim(dong)

            ' A SETUP block is read in a fixed layout: one skipped line, the station line (name in
            ' field 1), the line whose field 1 gives Cmay, two skipped lines, then the head line.
            ' A file that ends inside this layout raises at LineInput.
            If dong = "SETUP" Then
                dong = LineInput(1)
                dong = LineInput(1)
                dong = Trim(dong)
                Do While InStr(dong, vbTab)
                    dong = Replace(dong, vbTab, " ")
                Loop
                Do While InStr(dong, """")
                    dong = Replace(dong, """", " ")
                Loop
                dong = Trim(dong)
                TachXau(dong)
                Tentram = MangXau(1)

                dong = LineInput(1)
                dong = Trim(dong)
                Do While InStr(dong, vbTab)
                    dong = Replace(dong, vbTab, " ")
                Loop
                Do While InStr(dong, """")
                    dong = Replace(dong, """", " ")
                Loop
                dong = Trim(dong)
                TachXau(dong)
                ' Semicolons in the field become spaces so Val reads only the leading number, e.g.
                ' "1.520;x" gives 1.52.
                MangXau(1) = Replace(MangXau(1), ";", " ")
                Cmay = Val(MangXau(1))

                dong = LineInput(1)
                dong = LineInput(1)
                dong = LineInput(1)
                'Line input the head
                dong = Trim(dong)
                Do While InStr(dong, vbTab)
                    dong = Replace(dong, vbTab, " ")
                Loop
                Do While InStr(dong, """")
                    dong = Replace(dong, """", " ")
                Loop
                Do While InStr(dong, ",")
                    dong = Replace(dong, ",", " ")
                Loop
                dong = Trim(dong)
                TachXau(dong)
                ' Every inner loop has ended here, so Continue Do returns to the outer file loop,
                ' and a block whose head line is END SLOPE adds no row.
                If dong = "END SLOPE" Then Continue Do

                TenDH = MangXau(1)
                ' When the head line names the station itself, column 2 gets the literal
                ' "*00.0000" in place of the name.
                If Tentram = TenDH Then
                    TenDH = "*00.0000"
                End If

                'Lay so liệu đầu tiên
                ndo = ndo + 1 'row
                ' The grid is kept one row larger than the count of filled rows, and row ndo - 1
                ' is filled: for ndo = 1, RowCount becomes 2 and row 0 gets header "1". Because
                ' ndo restarts at zero, the first write sizes the grid back to two rows.
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)

                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"

                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH

                ' The "00.0000" format pads to two integer digits and four decimals, so 5.5 shows
                ' as "05.5000".
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Val(MangXau(3)), "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Cmay, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                'chung ta bo qua hien thi trong bang diem goc
                'vì toạn đạc leica không lưu điểm gốc này
Exit_Sub:
                ' Reads the first observation line; unlike the other reads it is trimmed only
                ' after the tab, quote and comma replacements.
                dong = LineInput(1) 'skip nhung hang che
                Do While InStr(dong, vbTab)
                    dong = Replace(dong, vbTab, " ")
                Loop
                Do While InStr(dong, """")
                    dong = Replace(dong, """", " ")
                Loop
                Do While InStr(dong, ",")
                    dong = Replace(dong, ",", " ")
                Loop
                dong = Trim(dong)

                ' Each line up to END SLOPE becomes one observation row, with fields by position:
                ' 1 name, 3 Gbang, 4 Gdung, 5 Kcach, 6 Ctieu.
                Do While dong <> "END SLOPE"

                    TachXau(dong)
                    Tendiem = MangXau(1)

                    Kcach = Val(MangXau(5))
                    Gbang = Val(MangXau(3))
                    Gdung = Val(MangXau(4))
                    Ctieu = Val(MangXau(6))

                    ndo = ndo + 1 'row
                    Bangdiemdo.RowCount = ndo + 1
                    Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)

                    Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem

                    Bangdiemdo.Rows(ndo - 1).Cells(1).Value = VB6.Format(Kcach, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(2).Value = VB6.Format(Gbang, "00.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gdung, "00.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Ctieu, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem

                    ' At end of file the inner loop stops and the outer loop ends too, so a block
                    ' without END SLOPE keeps the rows read so far.
                    If EOF(1) Then Exit Do
                    dong = LineInput(1)
                    dong = Trim(dong)

                    Do While InStr(dong, vbTab)
                        dong = Replace(dong, vbTab, " ")
                    Loop
                    Do While InStr(dong, """")
                        dong = Replace(dong, """", " ")
                    Loop
                    Do While InStr(dong, ",")
                        dong = Replace(dong, ",", " ")
                    Loop
                    dong = Trim(dong)
                Loop

            End If
        Loop
        Finally
            FileClose(1)
        End Try
    End Sub
    Private Sub mnuLeicaIDX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLeicaIDX.Click
        With Me.dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Leica *.idx"

            .Filter = "Tệp số liệu (*.IDX)|*.IDX|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()

        End With
        ' FileName was cleared before ShowDialog, so a cancelled dialog leaves it empty and
        ' nothing is opened.
        If dlgCommonDialogOpen.FileName <> "" Then _
        OpenFileIDX(dlgCommonDialogOpen.FileName)

    End Sub
    ''' <summary>
    ''' Chooses by the two-character code from gLeft: MP and RE lines add a row to BangDiemgoc, ST
    ''' lines a station row and SS lines an observation row to Bangdiemdo; other lines are skipped.
    ''' </summary>
    Sub OpenFileRAW(ByVal FileName As String)
        FileOpen(1, FileName, OpenMode.Input)
        Try
        mruList.AddItem(FileName) 'add to recent file
        ndo = 0
        ndiem = 0
        Do While Not (EOF(1))
            dong = LineInput(1)
            dong = Trim(dong)

            If gLeft(dong, 2) = "MP" Or gLeft(dong, 2) = "RE" Then
                Do While InStr(dong, ",")
                    dong = Replace(dong, ",", " ")
                Loop
                ' Split breaks on each single space, so an empty field keeps its place:
                ' "MP,A,,1,2,3,X" gives MP, A, "", 1, 2, 3, X, and field 3 is "1".
                MangXau = Split(dong, " ")
                ndiem = ndiem + 1
                BangDiemgoc.RowCount = ndiem + 1
                BangDiemgoc.Rows(ndiem - 1).HeaderCell.Value = CStr(ndiem)
                BangDiemgoc.Rows(ndiem - 1).Cells(0).Value = MangXau(1)
                BangDiemgoc.Rows(ndiem - 1).Cells(1).Value = VB6.Format(Val(MangXau(3)), "0.000")
                BangDiemgoc.Rows(ndiem - 1).Cells(2).Value = VB6.Format(Val(MangXau(4)), "0.000")
                BangDiemgoc.Rows(ndiem - 1).Cells(3).Value = VB6.Format(Val(MangXau(5)), "0.000")
                BangDiemgoc.Rows(ndiem - 1).Cells(4).Value = MangXau(6)

            End If
            If gLeft(dong, 2) = "ST" Then
                Do While InStr(dong, ",")
                    dong = Replace(dong, ",", " ")
                Loop
                ' One Replace pass turns each pair of spaces into one, so "ST A  B" becomes "ST A
                ' B", which shifts later fields left by one; a run of three spaces still leaves
                ' two.
                dong = Replace(dong, "  ", " ")

                MangXau = Split(dong, " ")
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = MangXau(1)
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = MangXau(2)
                ' Station values are copied as text without formatting, field 5 into column 3 and
                ' field 3 into column 4.
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = MangXau(5)
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = MangXau(3)
            End If

            If gLeft(dong, 2) = "SS" Then
                Do While InStr(dong, ",")
                    dong = Replace(dong, ",", " ")
                Loop
                TachXau(dong)
                Tendiem = MangXau(1)
                Kcach = Val(MangXau(3))
                Gbang = Val(MangXau(4))
                Gdung = Val(MangXau(5))
                ' Ctieu comes from field 2 in this layout, while the IDX reader takes it from
                ' field 6.
                Ctieu = Val(MangXau(2))
                ' Madiem is set only when the line has exactly eight fields (UBound 7); otherwise
                ' it is cleared so the code from an earlier SS line does not carry into this row.
                If UBound(MangXau) = 7 Then
                    Madiem = MangXau(7)
                Else
                    Madiem = ""
                End If

                ndo = ndo + 1 'row
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)

                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem

                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = VB6.Format(Kcach, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = VB6.Format(Gbang, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gdung, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If
        Loop
        Finally
            FileClose(1)
        End Try
    End Sub
    Private Sub mnuNikonRAW_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNikonRAW.Click
        With Me.dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Nikon *.raw"

            .Filter = "Tệp số liệu (*.RAW)|*.RAW|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()

        End With
        ' Same flow as the IDX handler, with filter index 1 selecting *.RAW files.
        If dlgCommonDialogOpen.FileName <> "" _
        Then OpenFileRAW(dlgCommonDialogOpen.FileName)

    End Sub

End Class
