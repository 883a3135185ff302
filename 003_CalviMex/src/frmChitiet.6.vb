' Loads survey measurement text files in three formats into the form's grid Bangdiemdo, with one
' row per station setup (marked "TRAM" in the first cell) and one row per observed point; the .top
' reader also fills BangDiemgoc with station coordinates. Each reader opens file number 1, resets
' the row counter ndo to 0, and grows the grid with RowCount = ndo + 1 before writing row ndo - 1,
' so a new load overwrites rows from the top. The menu handlers share one open dialog and clear
' its FileName first, so a cancelled dialog loads nothing. Parsed values live in variables
' declared outside these methods, so a value set by one record is reused by later records until it
' is replaced.
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses a fixed-column file record by record: 02TP lines give a station row, 09F1 lines give
    ''' a point row, and 03NM lines only update Ctieu, which then goes into every later 09F1 row
    ''' until the next 03NM line; other lines are ignored.
    ''' </summary>
    Public Sub OpenFileSDR(ByVal FileName As String)
        ' With Resume Next, a failing statement inside the loop is skipped and the loop goes on,
        ' so a malformed line can leave a variable holding its value from an earlier record.
        On Error Resume Next
        FileOpen(1, FileName, OpenMode.Input)
        ' Only an open failure stops the load, and the file is added to mruList only after it has
        ' opened.
        If Err.Number <> 0 Then Exit Sub
        mruList.AddItem(FileName)
        ' Restarting at 0 makes the first record overwrite grid row 0, and setting RowCount then
        ' drops any older rows past the new count.
        ndo = 0
        Do While Not EOF(1)
            dong = LineInput(1)
1:
            dong = Trim(dong)
            ' Columns 5–9 hold the value; Val reads the leading number and ignores trailing text.
            If gLeft(dong, 4) = "03NM" Then Ctieu = Val(Mid(dong, 5, 5))
            If gLeft(dong, 4) = "02TP" Then
                Tentram = Trim(Mid(dong, 5, 16))
                ' Strips leading zeros one at a time, with the bound fixed at the starting length,
                ' so an all-zero name ends empty; for example "00S12" becomes "S12" after two
                ' passes.
                For i = 1 To Len(Tentram)
                    If Mid(Tentram, 1, 1) = "0" Then
                        Tentram = Mid(Tentram, 2, Len(Tentram))
                    Else
                        Exit For
                    End If
                Next
                ' Columns 69–73.
                Cmay = Val(Mid(dong, 69, 5))
                ' A station record carries no target name or start value, so those cells get ""
                ' and 0.0000.
                TenDH = ""
                Gquy0 = 0
                ' Takes Len - 77 characters from column 77, that is, through the next-to-last
                ' character.
                Madiem = Mid(dong, 77, Len(dong) - 77)

                ndo = ndo + 1
                ' Keeps one row beyond the last filled one; row ndo - 1 is the one written.
                Bangdiemdo.RowCount = ndo + 1

                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                ' "TRAM" in cell 0 marks a station row, whose later cells hold name, target,
                ' Gquy0, Cmay and code instead of the point-row layout.
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gquy0, "0.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Cmay, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If

            If gLeft(dong, 4) = "09F1" Then
                ' The point name is in columns 21–36, with leading zeros stripped as for the
                ' station name.
                Tendiem = Trim(Mid(dong, 21, 16))
                For i = 1 To Len(Tendiem)
                    If Mid(Tendiem, 1, 1) = "0" Then
                        Tendiem = Mid(Tendiem, 2, Len(Tendiem))
                    Else
                        Exit For
                    End If
                Next
                ' Fixed fields: Kcach in columns 37–52, Gdung in 53–61, Gbang in 69–77.
                Kcach = Val(Mid(dong, 37, 16))
                Gdung = Val(Mid(dong, 53, 9))
                Gbang = Val(Mid(dong, 69, 9))
                ' As on the station line, but starting one column later, at 78.
                Madiem = Mid(dong, 78, Len(dong) - 78)
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = VB6.Format(Kcach, "0.000")
                ' Point rows put Gbang before Gdung.
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = VB6.Format(Gbang, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gdung, "00.0000")
                ' Ctieu comes from the most recent 03NM line, or is whatever value it held before
                ' if the file has none.
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If

        Loop
        FileClose(1)
    End Sub
    ''' <summary>
    ''' FileName is cleared before the dialog is shown, so a cancelled dialog leaves it empty and
    ''' nothing is loaded.
    ''' </summary>
    Private Sub mnuSokkiaSDR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSokkiaSDR.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Sokia *sdr"
            .Filter = "Tệp số liệu (*.sdr)|*.sdr|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            OpenFileSDR(dlgCommonDialogOpen.FileName)
        End If
    End Sub
    ''' <summary>
    ''' Joins the payload of every line into one string Xau, then walks it by marker pairs:
    ''' "_'"…"_(" for a station name, ")" plus five characters for Cmay, "_+"…"_ " for a target
    ''' name, and "_*"…"_," for a code followed by Ctieu. Each consumed field is cut off the front
    ''' of Xau with gRight.
    ''' </summary>
    Private Sub mnuSouthTXT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSouthGT6.Click
        ' Mở tệp số liệu toàn đạc South (TXT) và Topcol ( mms)
        Dim chuoi As String
        ' Parse errors are skipped silently for the whole handler.
        On Error Resume Next

        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Topcon (GT6) hoặc South (txt)"
            .Filter = "Tệp số liệu (*.GT6)|*.GT6|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            ndo = 0
            Xau = ""
            Do While Not EOF(1)
                dong = LineInput(1)
                ' Lines of 8 characters or fewer, counted before trimming, are dropped.
                If Len(dong) > 8 Then
                    dong = Trim(dong)
                    ' Keeps characters 2 through Len - 5, dropping the first character and the
                    ' last five of each trimmed line; a 20-character line contributes 14
                    ' characters.
                    dong = Mid(dong, 2, Len(dong) - 6)
                    Xau = Xau & dong
                End If
            Loop
            FileClose(1)
            Do
1:
                ' CompareMethod.Text makes all these searches case-insensitive, so the "m" and "d"
                ' searches below also match "M" and "D".
                ii = InStr(1, Xau, "_'", CompareMethod.Text)
                ' A station marker more than 50 characters in means the data starts without one,
                ' so the station name becomes "?" and Cmay 0.
                If ii > 50 Then
                    Tentram = "?"
                    Cmay = 0
                Else
                    j = InStr(1, Xau, "_(", CompareMethod.Text)
                    Tentram = Mid(Xau, ii + 2, j - ii - 2)
                    Xau = gRight(Xau, Len(Xau) - j)

                    i = InStr(1, Xau, ")", CompareMethod.Text)
                    Cmay = 0
                    ' Cmay is the five characters after ")", converted implicitly to a number.
                    Cmay = Mid(Xau, i + 1, 5)
                    Xau = gRight(Xau, Len(Xau) - i - 5)
                End If
2:
                i = InStr(1, Xau, "_+", CompareMethod.Text)
                ' thuớc
                If i > 4 Then
                    ' A "_+" past position 4 means no target record starts here, so one character
                    ' is dropped and label 1 looks for a station again.
                    Xau = gRight(Xau, Len(Xau) - 1)
                    GoTo 1
                Else
                    j = InStr(1, Xau, "_ ", CompareMethod.Text)
                    TenDH = Mid(Xau, i + 2, j - i - 2)
                    Xau = gRight(Xau, Len(Xau) - j)
                    ' Kc xien
                    i = InStr(1, Xau, "+", CompareMethod.Text)
                    j = InStr(1, Xau, "m", CompareMethod.Text)
                    Kcach = 0 : Gdung = 0 : Gbang = 0 : Ctieu = 0
                    ' An "m" within the first 19 characters marks a distance. In that case Kcach
                    ' is the text from "+" up to the "m", followed by seven characters each for
                    ' Gdung and, after the next "+", Gbang. Without it, only Gbang is read after
                    ' skipping past the first "+".
                    If j < 20 Then
                        Kcach = Mid(Xau, i, j - i)
                        Xau = gRight(Xau, Len(Xau) - j)
                        i = InStr(1, Xau, "+", CompareMethod.Text)
                        Gdung = Mid(Xau, 1, 7)
                        Xau = gRight(Xau, Len(Xau) - i)
                        '  Goc bang
                        i = InStr(1, Xau, "d", CompareMethod.Text)
                        Gbang = Mid(Xau, 1, 7)
                    Else
                        i = InStr(1, Xau, "+", CompareMethod.Text)
                        Xau = gRight(Xau, Len(Xau) - i)
                        i = InStr(1, Xau, "+", CompareMethod.Text)
                        Gbang = Mid(Xau, 1, 7)

                    End If
                    i = InStr(1, Xau, "_*", CompareMethod.Text)
                    j = InStr(1, Xau, "_,", CompareMethod.Text)
                    ' The code is the text between "_*" and "_,".
                    Madiem = Mid(Xau, i + 2, j - i - 2)

                    Xau = gRight(Xau, Len(Xau) - j)
                    ' Ctieu is five characters starting one after the "_," cut, and those six
                    ' characters are then removed.
                    Ctieu = Mid(Xau, 2, 5)
                    Xau = gRight(Xau, Len(Xau) - 6)
                    ' Each first target yields a station row that carries Gbang in place of Gquy0.
                    ndo = ndo + 1
                    Bangdiemdo.RowCount = ndo + 1
                    Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                    Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                    Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                    ' Stored Gbang and Gdung are scaled by 1/10000 and Kcach by 1/1000, so text
                    ' "0901530" gives 90.1530 and "+12345" gives 12.345.
                    Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gbang / 10000, "00.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                    ' A point row is added only when a distance was read; a target without one
                    ' produces only the station row.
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

                    ' Reads further targets at the same station; a "_+" past position 4 sends
                    ' control back to label 1 to read the next station.
                    Do
                        jj = InStr(1, Xau, "_+", CompareMethod.Text)
                        If (jj) > 4 Then GoTo 1

                        j = InStr(1, Xau, "_ ", CompareMethod.Text)
                        TenDH = Mid(Xau, jj + 2, j - jj - 2)
                        Xau = gRight(Xau, Len(Xau) - j)
                        ' Kc xien
                        i = InStr(1, Xau, "+", CompareMethod.Text)
                        j = InStr(1, Xau, "m", CompareMethod.Text)
                        Kcach = 0 : Gdung = 0 : Gbang = 0 : Ctieu = 0
                        If j < 20 Then
                            Kcach = Mid(Xau, i, j - i)
                            Xau = gRight(Xau, Len(Xau) - j)
                            '  Goc dung
                            i = InStr(1, Xau, "+", CompareMethod.Text)
                            Gdung = Mid(Xau, 1, 7)
                            Xau = gRight(Xau, Len(Xau) - i)
                            '  Goc bang
                            i = InStr(1, Xau, "d", CompareMethod.Text)
                            Gbang = Mid(Xau, 1, 7)
                        Else
                            i = InStr(1, Xau, "+", CompareMethod.Text)
                            Xau = gRight(Xau, Len(Xau) - i)
                            i = InStr(1, Xau, "+", CompareMethod.Text)
                            Gbang = Val(Mid(Xau, 1, 7))

                        End If
                        '  Ma diem
                        i = InStr(1, Xau, "_*", CompareMethod.Text)
                        j = InStr(1, Xau, "_,", CompareMethod.Text)
                        Madiem = Mid(Xau, i + 2, j - i - 2)
                        Xau = gRight(Xau, Len(Xau) - j)
                        Ctieu = Mid(Xau, 2, 5)
                        Xau = gRight(Xau, Len(Xau) - 6)
                        '  toa do diem sau
                        If Kcach <> 0 Then
                            ' Inside this loop only targets with a distance add a row, and no
                            ' station row is repeated.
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
                    Loop While jj <> 0
                End If
            Loop While InStr(1, Xau, "_'", CompareMethod.Text) > 0
        End If
    End Sub
    ''' <summary>
    ''' Reads a keyword-based file line by line, expecting each TachXau call to fill MangXau from
    ''' dong with the record keyword first and its fields after. The file is closed in Finally even
    ''' when parsing throws, and the exception then leaves the handler; a failing FileOpen happens
    ''' before the Try.
    ''' </summary>
    Private Sub mnuSouthTOP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSouthTOP.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Topcon *.top"
            .Filter = "Tệp số liệu (*.top)|*.top|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            Try
            ndo = 0
            ' ngoc counts rows in BangDiemgoc, which is filled separately from Bangdiemdo.
            ngoc = 0
            Do While Not EOF(1)
                dong = LineInput(1)

                TachXau(dong)
                If MangXau(0) = "STN" Then
                    Tentram = MangXau(1)
                    Cmay = Val(MangXau(2))

                    ' The line after an STN record is read at once and decides whether it carries
                    ' coordinates (XYZ) or a backsight (BKB or BS).
                    If EOF(1) Then Exit Do
                    dong = LineInput(1)
                    ' Only one blank line is skipped here.
                    If Trim(dong) = "" And Not EOF(1) Then dong = LineInput(1)
                    TachXau(dong)
                    If MangXau(0) = "XYZ" Then
                        ngoc = ngoc + 1
                        BangDiemgoc.RowCount = ngoc + 1
                        BangDiemgoc.Rows(ngoc - 1).HeaderCell.Value = CStr(ngoc)
                        BangDiemgoc.Rows(ngoc - 1).Cells(0).Value = Tentram
                        BangDiemgoc.Rows(ngoc - 1).Cells(1).Value = MangXau(1)
                        BangDiemgoc.Rows(ngoc - 1).Cells(2).Value = MangXau(2)
                        BangDiemgoc.Rows(ngoc - 1).Cells(3).Value = MangXau(3)
                    End If

                    ' One line can't carry both keywords, so at most one of the XYZ and BKB/BS
                    ' branches runs.
                    If MangXau(0) = "BKB" Or MangXau(0) = "BS" Then
                        TenDH = MangXau(1)
                        If MangXau(0) = "BKB" Then
                            ' The code is taken only when the line has exactly five fields;
                            ' otherwise it is cleared.
                            If UBound(MangXau) = 4 Then
                                Madiem = MangXau(4)
                            Else : Madiem = ""
                            End If
                            ' BS lines leave Gquy0 and Madiem as an earlier line set them.
                            Gquy0 = Val(MangXau(3))
                        End If

                        If MangXau(0) = "BS" Then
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
                End If
                ' This check also runs on the line read right after STN, so an SS or SD line in
                ' that place is still handled.
                If MangXau(0) = "SS" Then
                    Tendiem = MangXau(1)
                    Ctieu = Val(MangXau(2))
                    ' Madiem comes from a fourth field if there is one, else it is ""; it applies
                    ' to the SD/HD rows that follow.
                    If UBound(MangXau) >= 3 Then
                        Madiem = MangXau(3)
                    Else : Madiem = ""
                    End If

                End If


                ' Fields 1, 2 and 3 are Gdung, Gbang and Kcach, and the row uses the Tendiem,
                ' Ctieu and Madiem of the latest SS line.
                If MangXau(0) = "SD" Or MangXau(0) = "HD" Then
                    Kcach = Val(MangXau(3))
                    Gbang = Val(MangXau(2))
                    Gdung = Val(MangXau(1))
                    ndo = ndo + 1
                    Bangdiemdo.RowCount = ndo + 1
                    Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                    Bangdiemdo.Rows(ndo - 1).Cells(1).Value = VB6.Format(Kcach, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(2).Value = VB6.Format(Gbang, "0.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gdung, "0.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Ctieu, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                End If
            Loop
            Finally
                ' File number 1 is shared by all three readers, so it must be closed before
                ' another load opens it.
                FileClose(1)
            End Try

        End If
    End Sub

End Class
