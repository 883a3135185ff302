' Two importers read survey measurement text files into the form's grids. Each runs when its menu
' handler passes it the file chosen in dlgCommonDialogOpen. OpenFileGT6 joins the lines into one
' string in Xau and cuts fields out between two-character markers. OpenFileTOP reads records line
' by line and picks the action from each record's first field in MangXau. Both use file number 1
' and form-level variables, and both reset the row counters at the start, so a new file's rows
' replace the earlier rows in Bangdiemdo.
Imports CalviMex.mdString
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works on one string, Xau, with three labels: label 1 parses a station header, label 2 parses
    ''' the first target after it, and label 3 repeats for further targets until the markers run
    ''' out.
    ''' </summary>
    Public Sub OpenFileGT6(ByVal FileName As String)
        ' Any statement that fails is skipped and the method carries on. A failed conversion
        ' leaves the number at 0.
        On Error Resume Next
        ' An empty name does nothing, so the grids keep their current rows.
        If FileName <> "" Then
            FileOpen(1, FileName, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            ndo = 0
            Xau = ""

            Do Until EOF(1)
                dong = LineInput(1)
                ' The length is checked before trimming. Each kept line loses its first character
                ' and its last five; a trimmed line of 20 characters gives characters 2 to 15 (14
                ' characters).
                If Len(dong) > 8 Then
                    dong = Trim(dong)
                    dong = Mid(dong, 2, Len(dong) - 6)
                    Xau = Xau & dong

                End If
            Loop
            FileClose(1)
1:


            ' The station name lies between "_'" and "_(". A "_'" found after position 50 is not
            ' treated as a header, and the station gets "?" and zero instrument height.
            ii = InStr(1, Xau, "_'", CompareMethod.Text)
            If ii > 50 Then
                Tentram = "?"
                Cmay = 0
            Else
                j = InStr(1, Xau, "_(", CompareMethod.Text)
                Tentram = Mid(Xau, ii + 2, j - ii - 2)
                ' Len(Xau) - j is the count of characters after position j, so each such call cuts
                ' Xau just past the marker it found.
                Xau = gRight(Xau, Len(Xau) - j)
                i = InStr(1, Xau, ")", CompareMethod.Text)
                ' Cmay is cleared first, so a failed conversion of the five characters after ")"
                ' gives 0 and not the previous station's value.
                Cmay = 0
                Cmay = Mid(Xau, i + 1, 5)
                Xau = gRight(Xau, Len(Xau) - i - 5)

            End If
2:
            i = InStr(1, Xau, "_+", CompareMethod.Text)

            ' A "_+" deeper than position 4 means other text comes first. One character is dropped
            ' and parsing goes back to label 1, to look for a station header again.
            If i > 4 Then
                Xau = gRight(Xau, Len(Xau) - 1)
                GoTo 1
            End If
            j = InStr(1, Xau, "_ ", CompareMethod.Text)
            TenDH = Mid(Xau, i + 2, j - i - 2)
            Xau = gRight(Xau, Len(Xau) - j)
            i = InStr(1, Xau, "+", CompareMethod.Text)
            ' An "m" among the first 19 characters selects the branch with a distance. Kcach takes
            ' the text from the "+" up to that "m", so the sign is part of the number.
            j = InStr(1, Xau, "m", CompareMethod.Text)


            ' All four values are zeroed so that a field that is missing or cannot be converted
            ' reads as 0 and does not carry over from the previous target.
            Kcach = 0 : Gdung = 0 : Gbang = 0 : Ctieu = 0
            If j < 20 Then
                Kcach = Mid(Xau, i, j - i)
                Xau = gRight(Xau, Len(Xau) - j)
                i = InStr(1, Xau, "+", CompareMethod.Text)
                Gdung = Mid(Xau, 1, 7)
                Xau = gRight(Xau, Len(Xau) - i)
                i = InStr(1, Xau, "d", CompareMethod.Text)
                Gbang = Mid(Xau, 1, 7)
            Else
                ' With no distance, the text after the first "+" is read and its first seven
                ' characters become Gbang; Gdung and Kcach stay 0.
                i = InStr(1, Xau, "+", CompareMethod.Text)
                Xau = gRight(Xau, Len(Xau) - i)
                i = InStr(1, Xau, "+", CompareMethod.Text)
                Gbang = Mid(Xau, 1, 7)
            End If
            ' The point code lies between "_*" and "_,". Ctieu is the five characters after one
            ' skipped character, and six characters are then dropped.
            i = InStr(1, Xau, "_*", CompareMethod.Text)
            j = InStr(1, Xau, "_,", CompareMethod.Text)
            Madiem = Mid(Xau, i + 2, j - i - 2)
            Xau = gRight(Xau, Len(Xau) - j)
            Ctieu = Mid(Xau, 2, 5)
            Xau = gRight(Xau, Len(Xau) - 6)

            ndo = ndo + 1
            ' The row count is always one more than the rows filled, and row ndo - 1 is the one
            ' just added.
            Bangdiemdo.RowCount = ndo + 1
            Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
            Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
            Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
            Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
            ' The seven packed digits are scaled by 10000; for example, 0453020 becomes 45.302 and
            ' is shown as "45.3020".
            Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gbang / 10000, "00.0000")
            Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
            Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            ' A second row holding the measurement is added only when a distance was read. Kcach
            ' is divided by 1000, so 12345 shows as "12.345".
            If Kcach <> 0 Then
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = TenDH
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach / 1000, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem

            End If
3:

            ' Later targets at the same station go through here. They add only measurement rows,
            ' never a new "TRAM" row.
            jj = InStr(1, Xau, "_+", CompareMethod.Text)

            If jj > 4 Then
                GoTo 1
            End If
            j = InStr(1, Xau, "_ ", CompareMethod.Text)
            TenDH = Mid(Xau, jj + 2, j - jj - 2)

            Xau = gRight(Xau, Len(Xau) - j)
            i = InStr(1, Xau, "+", CompareMethod.Text)
            j = InStr(1, Xau, "m", CompareMethod.Text)
            Kcach = 0 : Gdung = 0 : Gbang = 0 : Ctieu = 0
            If j < 20 Then
                Kcach = Mid(Xau, i, j - i)
                Xau = gRight(Xau, Len(Xau) - j)
                i = InStr(1, Xau, "+", CompareMethod.Text)
                Gdung = Mid(Xau, 1, 7)
                Xau = gRight(Xau, Len(Xau) - i)
                i = InStr(1, Xau, "d", CompareMethod.Text)
                Gbang = Mid(Xau, 1, 7)
            Else
                i = InStr(1, Xau, "+", CompareMethod.Text)
                Xau = gRight(Xau, Len(Xau) - i)
                i = InStr(1, Xau, "+", CompareMethod.Text)
                ' Val reads only the leading number of the seven characters. The other branches
                ' use implicit conversion, which leaves 0 when the text is not purely numeric.
                Gbang = Val(Mid(Xau, 1, 7))
            End If
            i = InStr(1, Xau, "_*", CompareMethod.Text)
            j = InStr(1, Xau, "_,", CompareMethod.Text)
            Madiem = Mid(Xau, i + 2, j - i - 2)
            Xau = gRight(Xau, Len(Xau) - j)
            Ctieu = Mid(Xau, 2, 5)
            Xau = gRight(Xau, Len(Xau) - 6)
            If Kcach <> 0 Then
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = TenDH
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach / 1000, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If
            ' Loops while a target marker remains. Once none remains, it returns to label 1 while
            ' a station marker still remains in the text.
            If (jj) Then
                GoTo 3
            End If
            ' A station marker still present starts the next station block.
            If InStr(1, Xau, "_'", CompareMethod.Text) > 0 Then
                GoTo 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick a text file and hands it to OpenFileGT6.
    ''' </summary>
    Private Sub mnuTopconGT6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTopconGT6.Click
        On Error Resume Next
        With (dlgCommonDialogOpen)
            .Title = "Mở tệp số liệu đo toàn đạc Topcon (GT6) hoặc South (txt)"

            .Filter = "Tệp số liệu (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' The name is cleared before the dialog opens, so a cancelled dialog leaves it empty
            ' and nothing is loaded.
            .FileName = ""
            .ShowDialog()
        End With
        With dlgCommonDialogOpen
            If .FileName <> "" Then
                OpenFileGT6(.FileName)
            End If

        End With
        Exit Sub

    End Sub
    ''' <summary>
    ''' Each pass of the outer loop reads one line and handles one record type. Inner steps read the
    ''' following lines themselves, and GoTo jumps let a line already read be parsed again.
    ''' </summary>
    Public Sub OpenFileTOP(ByVal FileName As String)
        On Error Resume Next
        FileOpen(1, FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        ' The name enters the recent-files list as soon as the file opens, before any line is
        ' parsed.
        mruList.AddItem(FileName)
        ndo = 0
        ngoc = 0
        Do Until EOF(1)
            dong = LineInput(1)
1:
            dong = Trim(dong)
            ' Lines starting with "BKB" or "BS" skip the station checks and go straight to label
            ' 2.
            If gLeft(dong, 3) = "BKB" Or gLeft(dong, 2) = "BS" Then
            Else
                ' Each comma becomes a space before TachXau, so MangXau is filled from the
                ' space-separated form.
                Do While InStr(dong, ",") <> 0
                    dong = Replace(dong, ",", " ")
                Loop
                TachXau(dong)
                If MangXau(0) = "STN" Then
                    Tentram = MangXau(1)
                    Cmay = Val(MangXau(2))
                    ' The point code is taken only when the STN line has exactly four fields.
                    If UBound(MangXau) = 3 Then
                        Madiem = MangXau(3)
                    Else
                        Madiem = ""
                    End If
                    If EOF(1) Then Exit Do
                    dong = LineInput(1)

                    TachXau(dong)
                    ' A second STN record straight after the first is parsed again from label 1 as
                    ' the new station.
                    If MangXau(0) = "STN" Then
                        GoTo 1
                    End If
                    ' A coordinate record adds a row to BangDiemgoc under the current station. The
                    ' next line is then read, and label 2 handles it.
                    If MangXau(0) = "XYZ" Then

                        ngoc = ngoc + 1
                        BangDiemgoc.RowCount = ngoc + 1
                        BangDiemgoc.Rows(ngoc - 1).HeaderCell.Value = CStr(ngoc)
                        BangDiemgoc.Rows(ngoc - 1).Cells(0).Value = Tentram
                        BangDiemgoc.Rows(ngoc - 1).Cells(1).Value = MangXau(1)
                        BangDiemgoc.Rows(ngoc - 1).Cells(2).Value = MangXau(2)
                        BangDiemgoc.Rows(ngoc - 1).Cells(3).Value = MangXau(3)
                        BangDiemgoc.Rows(ngoc - 1).Cells(4).Value = Madiem
                        dong = LineInput(1)
                    End If
                Else
                    ' Any other first field skips the backsight step and is checked as a
                    ' measurement at DiemDo.
                    GoTo DiemDo
                End If
            End If
2:
            dong = Trim(dong)
            Do While InStr(dong, ",") <> 0
                dong = Replace(dong, ",", " ")
            Loop
            TachXau(dong)
            If MangXau(0) = "BKB" Or MangXau(0) = "BS" Then
                TenDH = MangXau(1)
                If MangXau(0) = "BKB" Then
                    ' BKB keeps its point code only with exactly five fields, and its angle is
                    ' field 3.
                    If UBound(MangXau) = 4 Then
                        Madiem = MangXau(4)
                    Else
                        Madiem = ""
                    End If
                    Gquy0 = Val(MangXau(3))
                End If
                ' BS takes its angle from field 1 of the line that follows it, so that line is
                ' used up here.
                If MangXau(0) = "BS" Then
                    If UBound(MangXau) >= 3 Then
                        Madiem = MangXau(3)
                    Else
                        Madiem = ""
                    End If
                    dong = LineInput(1)
                    TachXau(dong)
                    Gquy0 = Val(MangXau(1))
                End If
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gquy0, "0.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Cmay, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If
DiemDo:
            ' An SS or FS line gives the point name and Ctieu, and its measurement values come
            ' from the next line.
            If MangXau(0) = "SS" Or MangXau(0) = "FS" Then
                Tendiem = MangXau(1)
                Ctieu = Val(MangXau(2))
                If UBound(MangXau) >= 3 Then
                    Madiem = MangXau(3)
                Else : Madiem = ""
                End If
                dong = LineInput(1)
                dong = Trim(dong)
                ' An empty line after a point record ends the whole import.
                If dong = "" Then Exit Do
                Do While InStr(dong, ",") <> 0
                    dong = Replace(dong, ",", " ")
                Loop
                TachXau(dong)
                ' SD and HD put the distance and the second angle in opposite fields, and each one
                ' sets its own input-style option. With neither code, the previous point's values
                ' are kept.
                If MangXau(0) = "SD" Then
                    OptInputStyle1.Checked = True
                    Kcach = Val(MangXau(3))
                    Gbang = Val(MangXau(1))
                    Gdung = Val(MangXau(2))
                End If
                If MangXau(0) = "HD" Then
                    OptInputStyle3.Checked = True
                    Kcach = Val(MangXau(2))
                    Gbang = Val(MangXau(1))
                    Gdung = Val(MangXau(3))
                End If
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                ' Values are written as read, with none of the scaling OpenFileGT6 applies.
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = VB6.Format(Kcach, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = VB6.Format(Gbang, "0.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gdung, "0.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If


        Loop
        FileClose(1)

        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the dialog with the text-file filter preselected and passes the chosen file to
    ''' OpenFileTOP.
    ''' </summary>
    Private Sub mnuTopconTOP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTopconTOP.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Topcon *.top"


            .Filter = "Tệp số liệu (*.top)|*.top|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 2
            .FileName = ""
            .ShowDialog()
        End With
        With dlgCommonDialogOpen
            If .FileName <> "" Then

                OpenFileTOP(.FileName)
            End If

        End With
        Exit Sub

    End Sub

End Class
