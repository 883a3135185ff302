' Loads total-station survey files in several text formats into the Bangdiemdo grid, and saves the
' Bangdiemdo and BangDiemgoc grids as tab-separated text. Each import handler shows the open
' dialog, reads the chosen file on file number 1 and appends rows by raising ndo. Setting RowCount
' to ndo + 1 keeps one row beyond the last filled row. Station rows hold "TRAM", the station name,
' the point name, an angle value, Cmay and Madiem. Point rows hold the point name, Kcach, Gbang,
' Gdung, Ctieu and Madiem. The recent-file list sends a path to the matching OpenFile routine
' according to its extension.
Imports Autodesk.AutoCAD
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.io
Imports Autodesk.AutoCAD.ApplicationServices

Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' FileName is cleared before ShowDialog, so a cancelled dialog leaves it empty and OpenFileSDR
    ''' is not called.
    ''' </summary>
    Private Sub mnuSokkiaSDR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSokkiaSDR.Click


        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Sokia *sdr"
            .Filter = "Tệp số liệu (*.sdr)|*.sdr|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If Not (dlgCommonDialogOpen.FileName = "") Then
            OpenFileSDR(dlgCommonDialogOpen.FileName)


        End If

    End Sub
    ''' <summary>
    ''' Each line longer than 8 characters is trimmed and stripped of its first character and its
    ''' last five characters. What remains is appended to Xau, which is then walked marker by
    ''' marker. Text already consumed is cut off the front with gRight, so each InStr searches only
    ''' the unread part. The markers are "_'" and "_(" around the station name, five characters of
    ''' Cmay after ")", "_+" and "_ " around a point name, and "_*" and "_," around Madiem, followed
    ''' by five characters of Ctieu.
    ''' </summary>
    Private Sub mnuSouthTXT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSouthGT6.Click
        ' Errors are skipped, so a number that fails to convert is left at 0 instead of stopping
        ' the import.
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Topcon (GT6) hoặc South (txt)"
            ' The filter is set here, so FilterIndex 1 picks its first entry.
            .Filter = "Tệp số liệu (*.GT6)|*.GT6|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
            Err.Clear()
        End With
        If Not (dlgCommonDialogOpen.FileName = "") Then
            FileOpen(1, dlgCommonDialogOpen.FileName, Microsoft.VisualBasic.OpenMode.Input)
            ' Giai ma ban 
            ndo = 0
            Xau = ""
            ' If FileOpen fails, the error is resumed and Err stays set, so the handler stops here
            ' before reading.
            If Err.Number <> 0 Then Exit Sub
            While Not EOF(1)
                dong = LineInput(1)
                If Len(dong) > 8 Then
                    dong = Trim(dong)
                    ' For the trimmed line "ABCDEFGHIJ" (10 characters), Mid from 2 with length 10
                    ' - 6 = 4 keeps "BCDE".
                    dong = Mid(dong, 2, Len(dong) - 6)
                    Xau = Xau & dong
                End If

            End While
            FileClose(1)
1:
            ii = InStr(1, Xau, "_'", CompareMethod.Text)
            ' A "_'" lying beyond position 50 is not used as the current station header: the
            ' station name becomes "?" and Cmay becomes 0, and the next record is parsed against
            ' that placeholder.
            If ii > 50 Then
                Tentram = "?"
                Cmay = 0
            Else
                j = InStr(1, Xau, "_(", CompareMethod.Text)
                Tentram = Mid(Xau, ii + 2, j - ii - 2)
                Xau = gRight(Xau, Len(Xau) - j)
                i = InStr(1, Xau, ")", CompareMethod.Text)
                Cmay = 0
                ' Cmay is the five characters right after ")". The gRight call then drops
                ' everything up to and including those five characters.
                Cmay = Mid(Xau, i + 1, 5)
                Xau = gRight(Xau, Len(Xau) - i - 5)
            End If


2:
            i = InStr(1, Xau, "_+", CompareMethod.Text)
            ' A "_+" beyond position 4 means other text comes before the next point record. One
            ' leading character is dropped and parsing restarts at label 1, which searches for a
            ' station header again.
            If i > 4 Then
                Xau = gRight(Xau, Len(Xau) - 1)
                GoTo 1
            End If

            j = InStr(1, Xau, "_ ", CompareMethod.Text)

            TenDH = Mid(Xau, i + 2, j - i - 2)
            Xau = gRight(Xau, Len(Xau) - j)
            ' "+16.131m+  146.859+__*A.244J6,+20113"
            i = InStr(1, Xau, "+", CompareMethod.Text)
            j = InStr(1, Xau, "m", CompareMethod.Text)
            Kcach = 0 : Gdung = 0 : Gbang = 0 : Ctieu = 0
            ' An "m" before position 20 marks a record with a distance. Kcach is the text from the
            ' first "+" up to "m", and Gdung and then Gbang are each the first seven characters
            ' left after the preceding cut. Without an "m", only Gbang is read: the seven
            ' characters after the first "+".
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
                Gbang = Mid(Xau, 1, 7)
            End If

            i = InStr(1, Xau, "_*", CompareMethod.Text)
            j = InStr(1, Xau, "_,", CompareMethod.Text)
            ' Madiem lies between "_*" and "_,". Ctieu is the five characters after the one
            ' character that follows "_,". Six characters are then removed, so Xau starts at the
            ' next record.
            Madiem = Mid(Xau, i + 2, j - i - 2)
            Xau = gRight(Xau, Len(Xau) - j)
            Ctieu = Mid(Xau, 2, 5)
            Xau = gRight(Xau, Len(Xau) - 6)
            ' The first record after a station header always writes a "TRAM" row with Tentram, the
            ' point name, Gbang, Cmay and Madiem. A second row with the point's measurements
            ' follows only when Kcach is nonzero.
            ndo += 1
            Bangdiemdo.RowCount = ndo + 1
            Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
            Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
            Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
            Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
            ' Gbang is divided by 10000 and formatted "00.0000": 1234567 gives 123.4567, and 51230
            ' gives 05.1230.
            Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gbang / 10000, "00.0000")
            Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
            Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            If Not (Kcach = 0) Then
                ndo += 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = TenDH
                ' Kcach is divided by 1000, so 25004 is written as 25.004. Gdung uses the same
                ' /10000 scaling as Gbang.
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach / 1000, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem

            End If


4:
            ' Label 4 handles the later records of the same station. A "_+" beyond position 4
            ' means a new header comes first, so control returns to label 1 without trimming a
            ' character.
            jj = InStr(1, Xau, "_+", CompareMethod.Text)
            If jj > 4 Then
                GoTo 1
            End If
            j = InStr(1, Xau, "_ ", CompareMethod.Text)

            TenDH = Mid(Xau, jj + 2, j - jj - 2)
            Xau = gRight(Xau, Len(Xau) - j)
            ' "+16.131m+  146.859+__*A.244J6,+20113"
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

                Gbang = Val(Mid(Xau, 1, 7))
            End If


            i = InStr(1, Xau, "_*", CompareMethod.Text)
            j = InStr(1, Xau, "_,", CompareMethod.Text)
            Madiem = Mid(Xau, i + 2, j - i - 2)
            Xau = gRight(Xau, Len(Xau) - j)
            Ctieu = Mid(Xau, 2, 5)
            Xau = gRight(Xau, Len(Xau) - 6)
            ' Later records of a station add only a measurement row, and only when Kcach is
            ' nonzero; a record without a distance adds no row.
            If Not (Kcach = 0) Then
                ndo += 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = TenDH
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach / 1000, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung / 10000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If
            ' Parsing continues while "_+" markers remain, then while a station marker remains in
            ' the text; it ends once neither is left.
            If Not (jj = 0) Then GoTo 4
            If InStr(1, Xau, "_'", CompareMethod.Text) > 0 Then GoTo 1
        End If
    End Sub
    ''' <summary>
    ''' Reads the file one line at a time. An STN line sets Tentram and Cmay. A BKB or BS line adds
    ''' a "TRAM" row with the backsight name, Gquy0 and Madiem. An SS line adds a point row whose
    ''' measurements come from the line right after it.
    ''' </summary>
    Private Sub mnuSouthTOP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSouthTOP.Click


        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Topcon *.top"
            .Filter = "Tệp số liệu (*.top)|*.top|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If Not (dlgCommonDialogOpen.FileName = "") Then
            FileOpen(1, dlgCommonDialogOpen.FileName, Microsoft.VisualBasic.OpenMode.Input)
            ' Finally closes file number 1 whether the loop ends normally, through Exit While, or
            ' by an exception.
            Try
            ' Giai ma ban 
            ndo = 0
            While Not EOF(1)
                dong = LineInput(1)
3:
                dong = Trim(dong)
                ' Lines that already start with BKB or BS skip the station check and go straight
                ' to the backsight parsing below. Any other line is tested for STN, and anything
                ' else jumps to label 7 to be tried as SS.
                If Not ((gLeft(dong, 3) = "BKB") Or (gLeft(dong, 2) = "BS")) Then
                    ' Replace with no count replaces every comma in one call, so the fields are
                    ' space separated before TachXau fills MangXau.
                    While InStr(dong, ",", CompareMethod.Binary) <> 0
                        dong = Replace(dong, ",", " ", 1, , CompareMethod.Binary)
                    End While
                    TachXau(dong)
                    ' After an STN line the next line is read at once. Another STN line restarts
                    ' at label 3 with that line, and a single XYZ line is skipped, so parsing
                    ' continues with the line after the station data.
                    If MangXau(0) = "STN" Then
                        Tentram = MangXau(1)
                        Cmay = Val(MangXau(2))
                        If EOF(1) Then Exit While
                        dong = LineInput(1)
                        If (gLeft(dong, 3) = "STN") Then GoTo 3
                        If (gLeft(dong, 3) = "XYZ") And EOF(1) Then Exit While
                        If (gLeft(dong, 3) = "XYZ") Then dong = LineInput(1)
                    Else
                        GoTo 7
                    End If
                End If
                dong = Trim(dong)
                While InStr(dong, ",", CompareMethod.Binary) <> 0
                    dong = Replace(dong, ",", " ", 1, , CompareMethod.Binary)
                End While
                TachXau(dong)
                If MangXau(0) = "BKB" Or MangXau(0) = "BS" Then
                    TenDH = MangXau(1)
                    If MangXau(0) = "BKB" Then
                        ' BKB holds the code in field 4 and gives it only when the line has exactly
                        ' five fields; BS holds it in field 3.
                        If UBound(MangXau) = 4 Then Madiem = MangXau(4) Else Madiem = ""
                        ' BKB takes Gquy0 from field 3 of its own line, while BS reads the
                        ' following line and takes Gquy0 from its field 2.
                        Gquy0 = Val(MangXau(3))
                    End If
                    If MangXau(0) = "BS" Then
                        If UBound(MangXau) >= 3 Then Madiem = MangXau(3) Else Madiem = ""
                        If EOF(1) Then Exit While
                        dong = LineInput(1)
                        While InStr(dong, ",", CompareMethod.Binary) <> 0
                            dong = Replace(dong, ",", " ", 1, , CompareMethod.Binary)
                        End While
                        TachXau(dong)
                        Gquy0 = Val(MangXau(2))
                    End If

                    ndo += 1
                    Bangdiemdo.RowCount = ndo + 1
                    Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                    Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                    Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                    Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gquy0, "0.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem


                End If
7:
                ' SS gives the point name, Ctieu and an optional Madiem, then consumes the next
                ' line for its measurements. An empty next line ends the whole import.
                If MangXau(0) = "SS" Then
                    Tendiem = MangXau(1)
                    Ctieu = Val(MangXau(2))
                    If UBound(MangXau) >= 3 Then Madiem = MangXau(3) Else Madiem = ""
                    If EOF(1) Then Exit While
                    dong = LineInput(1)
                    dong = Trim(dong)
                    If dong = "" Then Exit While
                    While InStr(dong, ",") <> 0
                        dong = Replace(dong, ",", " ", 1, , CompareMethod.Binary)
                    End While

                    TachXau(dong)
                    ' Other line types leave Kcach, Gbang and Gdung at zero for this point; values
                    ' here are written unscaled, unlike the text reader.
                    Kcach = 0
                    Gbang = 0
                    Gdung = 0
                    If MangXau(0) = "SD" Or MangXau(0) = "HD" Then
                        ' SD and HD lines share one layout: field 1 goes to Gdung, field 2 to
                        ' Gbang and field 3 to Kcach.
                        Kcach = Val(MangXau(3))
                        Gbang = Val(MangXau(2))
                        Gdung = Val(MangXau(1))
                    End If

                    ndo += 1
                    Bangdiemdo.RowCount = ndo + 1
                    Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                    ' Values are written as read, with no scaling: a Kcach of Val("12.5")
                    ' formatted "0.000" gives 12.500.
                    Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang, "0.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung, "0.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem


                End If
            End While
            Finally
                FileClose(1)
            End Try
        End If
    End Sub
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        ' The extension is compared in upper case, so ".sdr" and ".SDR" both reach OpenFileSDR.
        ' ".SLD" and ".SL" share one loader, and any other extension does nothing.
        sFile = System.IO.Path.GetExtension(mruPath)
        Select Case UCase(sFile)

            Case ".SLD"
                OpenFileSLD(mruPath) : Exit Sub
            Case ".SL"
                OpenFileSLD(mruPath) : Exit Sub
            Case ".GSI"
                ' Only the GSI branch calls Me.Select() after loading.
                OpenFileGSI(mruPath) : Me.Select() : Exit Sub
            Case ".IDX"
                OpenFileIDX(mruPath) : Exit Sub
            Case ".RAW"
                OpenFileRAW(mruPath) : Exit Sub
            Case ".SDR"
                OpenFileSDR(mruPath) : Exit Sub
            Case ".GT6"
                OpenFileGT6(mruPath) : Exit Sub
            Case ".TOP"
                OpenFileTOP(mruPath) : Exit Sub


        End Select

    End Sub
    ''' <summary>
    ''' Writes BangDiemgoc to the chosen file, one grid row per line, with the cells separated by
    ''' tabs.
    ''' </summary>
    Public Sub mnuGhisolieugocratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGhisolieugocratep.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin số liệu gốc "
            .Filter = "Tệp số liệu gốc (*.SLG)|*.SLG|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' A cancelled dialog leaves FileName empty. FileOpen and the later Print calls then raise
        ' errors that On Error Resume Next skips, and the final check stays silent because
        ' FileName is empty.
        FileOpen(2, dlgCommonDialogSave.FileName, Microsoft.VisualBasic.OpenMode.Output)
        For i = 0 To BangDiemgoc.RowCount - 1
            For j = 0 To BangDiemgoc.ColumnCount - 1

                ' Print adds no line break of its own, and no tab follows the last column. Cells
                ' A, B and C become "A", tab, "B", tab, "C", and the CR LF printed after the loop
                ' ends the row.
                Print(2, BangDiemgoc.Rows(i).Cells(j).Value & IIf(j = BangDiemgoc.ColumnCount - 1, "", vbTab))
            Next j
            Print(2, vbCr + vbLf)
        Next i
        FileClose(2)
        ' Err.Description holds the last error raised anywhere in the handler, because every error
        ' was resumed.
        If Err.Number <> 0 AndAlso dlgCommonDialogSave.FileName <> "" Then MsgBox("Không ghi được tệp: " & Err.Description)
    End Sub
    ''' <summary>
    ''' Saves Bangdiemdo in the same way, so rows built by the import handlers are written one per
    ''' line with every column tab separated.
    ''' </summary>
    Public Sub mnuGhisolieudoratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGhisolieudoratep.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin số liệu đo "
            .Filter = "Tệp số liệu gốc (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        FileOpen(2, dlgCommonDialogSave.FileName, Microsoft.VisualBasic.OpenMode.Output)
        For i = 0 To Bangdiemdo.RowCount - 1
            For j = 0 To Bangdiemdo.ColumnCount - 1

                Print(2, Bangdiemdo.Rows(i).Cells(j).Value & IIf(j = Bangdiemdo.ColumnCount - 1, "", vbTab))
            Next j
            Print(2, vbCr + vbLf)
        Next i
        FileClose(2)
        If Err.Number <> 0 AndAlso dlgCommonDialogSave.FileName <> "" Then MsgBox("Không ghi được tệp: " & Err.Description)
    End Sub
End Class
