' Loads total-station field files of three text layouts into the form's grids. The first is a
' GT6-style stream parsed by marker pairs. The second is a comma-separated file whose records are
' tagged STN, XYZ, BKB, BS, SS, FS, SD or HD. The third is a fixed-column file keyed by
' four-character line prefixes. Each loader reads through channel 1, resets the row counter ndo
' and appends one Bangdiemdo row per station or observation, with station rows marked "TRAM".
' Values set by a station record, such as Tentram and Cmay, are used by the rows written after it,
' and the two menu handlers pass a chosen file name to the GT6 or TOP loader.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Resources
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Colors
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the whole file into one string, then consumes it from the front. "_'" opens a station
    ''' name ended by "_(", and ")" is followed by a five-character instrument height. "_+" opens a
    ''' target name ended by "_ ", and "_*" opens a point code ended by "_,". Each step cuts Xau
    ''' past what it read, so every InStr searches only the unread remainder.
    ''' </summary>
    Public Sub OpenFileGT6(ByVal FileName As String)
        On Error Resume Next
        If FileName <> "" Then

            ' A failed open is recorded, not raised, so the check below leaves before anything is
            ' reset.
            FileOpen(1, FileName, Microsoft.VisualBasic.OpenMode.Input)
            If Err.Number <> 0 Then Exit Sub
            ndo = 0
            Xau = ""
            Do While Not EOF(1)
                dong = LineInput(1)
                ' Lines of eight characters or fewer are skipped. A kept line loses its first
                ' character and its last five: a 20-character line keeps characters 2 to 15.
                ' Pieces are joined with no separator.
                If Len(dong) > 8 Then
                    dong = Trim(dong)
                    dong = Mid(dong, 2, Len(dong) - 6)
                    Xau = Xau + dong
                End If
            Loop
            FileClose(1) 'close the file
            ' The outer loop repeats while an "_'" station marker remains in the unread text.
            Do
1:              ii = InStr(1, Xau, "_'", CompareMethod.Text)
                ' An "_'" found more than 50 characters in is not taken as the current station, so
                ' the name becomes "?" and the height 0.
                If ii > 50 Then
                    Tentram = "?"
                    Cmay = 0
                Else
                    j = InStr(1, Xau, "_(", CompareMethod.Text)
                    Tentram = Mid(Xau, ii + 2, j - ii - 2)
                    ' gRight with Len(Xau) - j keeps everything after position j. With a
                    ' 30-character Xau and j = 10, the last 20 characters remain, starting at the
                    ' marker's "(".
                    Xau = gRight(Xau, Len(Xau) - j)
                    i = InStr(1, Xau, ")", CompareMethod.Text)
                    Cmay = 0
                    ' Cmay is the five characters right after ")", and the next line drops the ")"
                    ' and those five.
                    Cmay = Mid(Xau, i + 1, 5)
                    Xau = gRight(Xau, Len(Xau) - i - 5)
                End If
2:              i = InStr(1, Xau, "_+", CompareMethod.Text)
                ' A "_+" more than four characters in means other text, such as the next station
                ' block, comes first. One character is dropped and the station markers are
                ' searched again from label 1.
                If i > 4 Then
                    Xau = gRight(Xau, Len(Xau) - 1)
                    GoTo 1
                Else
                    j = InStr(1, Xau, "_ ", CompareMethod.Text)
                    TenDH = Mid(Xau, i + 2, j - i - 2)
                    Xau = gRight(Xau, Len(Xau) - j)
                    i = InStr(1, Xau, "+", CompareMethod.Text)
                    j = InStr(1, Xau, "m", CompareMethod.Text)
                    Kcach = 0 : Gdung = 0 : Gbang = 0 : Ctieu = 0
                    ' An "m" within the first 20 characters marks a record with a distance, taken
                    ' from the "+" (read as a sign) up to the "m". The seven characters after it
                    ' are the vertical reading, and the seven after the next "+" the horizontal
                    ' one. Otherwise only the horizontal reading is taken, after the first "+".
                    If j < 20 Then
                        ' With Option Strict Off these substrings are converted implicitly. Text
                        ' that is not a number raises an error that On Error Resume Next skips, so
                        ' the variable stays at the 0 set above, as Val gives on the other branch.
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
                    ' After the cut Xau begins with the comma of "_,", so Ctieu takes the five
                    ' characters after it and six are dropped.
                    Madiem = Mid(Xau, i + 2, j - i - 2)
                    Xau = gRight(Xau, Len(Xau) - j)
                    Ctieu = Mid(Xau, 2, 5)
                    Xau = gRight(Xau, Len(Xau) - 6)
                    ndo = ndo + 1
                    ' RowCount is kept one above the filled rows, so the grid has one row after
                    ' the last written one.
                    Me.Bangdiemdo.RowCount = ndo + 1
                    Me.Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Me.Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                    Me.Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                    Me.Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                    ' Raw angles are divided by 10000, so "0903000" shows as 90.3000. Distances
                    ' are divided by 1000 further down, so 12345 shows as 12.345.
                    Me.Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gbang / 10000.0#, "00.0000")
                    Me.Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
                    Me.Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                    ' The first target after a station always yields a TRAM row. It gets an
                    ' observation row too only when its distance is nonzero.
                    If Kcach <> 0.0# Then
                        ndo = ndo + 1
                        Me.Bangdiemdo.RowCount = ndo + 1
                        Me.Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                        Me.Bangdiemdo.Rows(ndo - 1).Cells(0).Value = TenDH
                        Me.Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach / 1000.0#, "0.000")
                        Me.Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang / 10000.0#, "00.0000")
                        Me.Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung / 10000.0#, "00.0000")
                        Me.Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                        Me.Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                    End If
                    ' Later targets of the same station are read here, and only those with a
                    ' nonzero distance produce rows. A "_+" more than four characters in sends
                    ' control back to label 1 for the next station. Repetition stops once InStr
                    ' finds no "_+".
                    Do
                        jj = InStr(1, Xau, "_+", CompareMethod.Text)
                        If jj > 4 Then GoTo 1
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
                            Gbang = Val(Mid(Xau, 1, 7))
                        End If
                        i = InStr(1, Xau, "_*", CompareMethod.Text)
                        j = InStr(1, Xau, "_,", CompareMethod.Text)
                        Madiem = Mid(Xau, i + 2, j - i - 2)
                        Xau = gRight(Xau, Len(Xau) - j)
                        Ctieu = Mid(Xau, 2, 5)
                        Xau = gRight(Xau, Len(Xau) - 6)
                        If Kcach <> 0.0# Then
                            ndo = ndo + 1
                            Me.Bangdiemdo.RowCount = ndo + 1
                            Me.Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                            Me.Bangdiemdo.Rows(ndo - 1).Cells(0).Value = TenDH
                            Me.Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach / 1000.0#, "0.000")
                            Me.Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang / 10000.0#, "00.0000")
                            Me.Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung / 10000.0#, "00.0000")
                            Me.Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                            Me.Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                        End If
                    Loop While jj
                End If
            Loop While InStr(1, Xau, "_'", CompareMethod.Text) > 0
        End If

    End Sub
    ''' <summary>
    ''' FileName is cleared before the dialog opens, so a cancelled dialog leaves it empty and
    ''' nothing is loaded.
    ''' </summary>
    Private Sub mnuTopconGT6_Click( sender As System.Object,  e As System.EventArgs) Handles mnuTopconGT6.Click
        On Error Resume Next

        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Topcon (GT6) hoặc South (txt)"
            .Filter = "Tệp số liệu (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If Me.dlgCommonDialogOpen.FileName <> "" Then

            OpenFileGT6(dlgCommonDialogOpen.FileName)
        End If

    End Sub
    '  -----------------------------------------------------------------------------------------------------
    Public Sub OpenFileTOP(ByVal FileName As String)
        On Error Resume Next

        ' Parses records named by their first field. STN starts a station and XYZ gives its
        ' coordinates, while BKB or BS give its backsight. SS or FS name a sighted point whose
        ' next line, SD or HD, carries the readings. After TachXau runs, fields are read from
        ' MangXau by index. Labels 1, 2 and 3 let an already-read line be handled as the record
        ' type it turns out to be.
        FileOpen(1, FileName, Microsoft.VisualBasic.OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        ' The name is added to mruList only after the file opened.
        mruList.AddItem(FileName)
        ' ndo counts Bangdiemdo rows and ngoc counts BangDiemgoc rows, and both restart for each
        ' file.
        ndo = 0 : ngoc = 0
        Do While Not EOF(1)
            dong = LineInput(1)
1:          dong = Trim(dong)

            ' Backsight lines skip the station block and go straight to label 2.
            If gLeft(dong, 3) = "BKB" Or gLeft(dong, 2) = "BS" Then

            Else
                ' Replace changes every comma at once, so this loop normally makes one pass.
                Do While InStr(dong, ",") <> 0
                    dong = Replace(dong, ",", " ")
                Loop
                TachXau(dong)
                If MangXau(0) = "STN" Then
                    Tentram = MangXau(1)
                    Cmay = Val(MangXau(2))
                    ' A field at index 3 is the station's point code; with only three fields the
                    ' code is cleared.
                    If UBound(MangXau) = 3 Then
                        Madiem = MangXau(3)
                    Else
                        Madiem = ""
                    End If
                    If EOF(1) Then Exit Do
                    dong = LineInput(1)
                    TachXau(dong)
                    ' A second STN line is reprocessed from label 1 and its values replace the
                    ' previous station's. An XYZ line adds a coordinate row to BangDiemgoc, and
                    ' the line after it is read for the backsight handling at label 2.
                    If MangXau(0) = "STN" Then
                        GoTo 1

                    ElseIf MangXau(0) = "XYZ" Then
                        ngoc = ngoc + 1
                        Me.BangDiemgoc.RowCount = ngoc + 1
                        Me.BangDiemgoc.Rows(ngoc - 1).HeaderCell.Value = CStr(ngoc)
                        Me.BangDiemgoc.Rows(ngoc - 1).Cells(0).Value = Tentram
                        Me.BangDiemgoc.Rows(ngoc - 1).Cells(1).Value = MangXau(1)
                        Me.BangDiemgoc.Rows(ngoc - 1).Cells(2).Value = MangXau(2)
                        Me.BangDiemgoc.Rows(ngoc - 1).Cells(3).Value = MangXau(3)
                        Me.BangDiemgoc.Rows(ngoc - 1).Cells(4).Value = Madiem
                        dong = LineInput(1)
                    End If
                Else
                    ' A line that is not a station record goes to label 3, which acts only on SS
                    ' and FS.
                    GoTo 3

                End If

            End If
            '      -----------------------------------------------------------------------------------
2:          dong = Trim(dong)
            Do While InStr(dong, ",") <> 0
                dong = Replace(dong, ",", " ")
            Loop
            TachXau(dong)
            ' BKB carries the backsight angle in field 3 and an optional code in field 4. BS keeps
            ' its code in field 3 and its angle in field 1 of the next line, read here. Either
            ' way, a TRAM row pairs the current station and height with this backsight.
            If MangXau(0) = "BKB" Or MangXau(0) = "BS" Then
                TenDH = MangXau(1)
                If MangXau(0) = "BKB" Then
                    If UBound(MangXau) = 4 Then
                        Madiem = MangXau(4)
                    Else
                        Madiem = ""
                    End If
                    Gquy0 = Val(MangXau(3))
                End If
                If MangXau(0) = "BS" Then
                    If UBound(MangXau) >= 3 Then
                        Madiem = MangXau(3)
                    Else
                        Madiem = ""
                    End If
                    dong = LineInput(1)
                    Do While InStr(dong, ",") <> 0
                        dong = Replace(dong, ",", " ")
                    Loop
                    TachXau(dong)
                    Gquy0 = Val(MangXau(1))
                End If
                ndo = ndo + 1
                Me.Bangdiemdo.RowCount = ndo + 1
                Me.Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Me.Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                Me.Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                Me.Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                Me.Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gquy0, "0.0000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If

3:          If MangXau(0) = "SS" Or MangXau(0) = "FS" Then
                Tendiem = MangXau(1)
                Ctieu = Val(MangXau(2))
                If UBound(MangXau) >= 3 Then
                    Madiem = MangXau(3)
                Else
                    Madiem = ""
                End If
                dong = LineInput(1)
                dong = Trim(dong)
                If dong = "" Then Exit Do
                Do While InStr(dong, ",") <> 0
                    dong = Replace(dong, ",", " ")
                Loop
                TachXau(dong)
                ' SD lines hold horizontal, vertical and distance in fields 1 to 3, while HD lines
                ' hold horizontal, distance and vertical. The option button checked matches the
                ' layout of the last observation line.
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
                Me.Bangdiemdo.RowCount = ndo + 1
                Me.Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Me.Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                Me.Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach, "0.000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang, "0.0000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung, "0.0000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem

            End If
        Loop
        FileClose(1) 'close the file
    End Sub
    ''' <summary>
    ''' FilterIndex 2 preselects the TXT entry, the second pair in the filter.
    ''' </summary>
    Private Sub mnuTopconTOP_Click( sender As System.Object,  e As System.EventArgs) Handles mnuTopconTOP.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Topcon *.top"
            .Filter = "Tệp số liệu (*.top)|*.top|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 2
            .FileName = ""
            .ShowDialog()
        End With
        If Me.dlgCommonDialogOpen.FileName <> "" Then

            OpenFileTOP(dlgCommonDialogOpen.FileName)
        End If
    End Sub
    ''' <summary>
    ''' Reads a fixed-column file one line at a time, picking fields by position. 03NM sets the
    ''' target height, 02TP starts a station and 09F1 gives an observation. No line is read ahead.
    ''' </summary>
    Public Sub OpenFileSDR(ByVal FileName As String)
        On Error Resume Next
        FileOpen(1, FileName, Microsoft.VisualBasic.OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub
        mruList.AddItem(FileName)
        ndo = 0
        Do While Not EOF(1)
            dong = LineInput(1)
1:          dong = Trim(dong)

            If gLeft(dong, 4) = "03NM" Then
                ' Ctieu is set only here, so each later 09F1 row uses the height from the most
                ' recent 03NM line.
                Ctieu = Val(Mid(dong, 5, 5))

            End If
            If gLeft(dong, 4) = "02TP" Then
                Tentram = Trim(Mid(dong, 5, 16))
                ' Leading zeros are stripped one per pass, so "0012" becomes "12" and a name of
                ' only zeros ends empty. The loop bound is the starting length.
                For i = 1 To Len(Tentram)
                    If Mid(Tentram, 1, 1) = "0" Then
                        Tentram = Mid(Tentram, 2, Len(Tentram))

                    Else
                        Exit For

                    End If

                Next
                ' Station rows take the height from columns 69 to 73, with an empty target name
                ' and a zero backsight angle.
                Cmay = Val(Mid(dong, 69, 5))
                TenDH = ""
                Gquy0 = 0.0#
                ' Mid from column 77 takes Len(dong) - 77 characters, so an 80-character line
                ' gives columns 77 to 79.
                Madiem = Mid(dong, 77, Len(dong) - 77)
                ndo = ndo + 1
                Me.Bangdiemdo.RowCount = ndo + 1
                Me.Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Me.Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                Me.Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                Me.Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                Me.Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gquy0, "0.0000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If
            If gLeft(dong, 4) = "09F1" Then
                Tendiem = Trim(Mid(dong, 21, 16))
                For i = 1 To Len(Tendiem)
                    If Mid(Tendiem, 1, 1) = "0" Then
                        Tendiem = Mid(Tendiem, 2, Len(Tendiem))

                    Else
                        Exit For

                    End If

                Next
                ' Distance is columns 37 to 52, vertical 53 to 61 and horizontal 69 to 77. Val
                ' reads leading numeric text and gives 0 when there is none.
                Kcach = Val(Mid(dong, 37, 16))
                Gdung = Val(Mid(dong, 53, 9))
                Gbang = Val(Mid(dong, 69, 9))
                ' The code runs from column 78 for Len(dong) - 78 characters, so an 80-character
                ' line gives columns 78 and 79.
                Madiem = Mid(dong, 78, Len(dong) - 78)
                ndo = ndo + 1
                Me.Bangdiemdo.RowCount = ndo + 1
                Me.Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Me.Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                Me.Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach, "0.000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang, "00.0000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung, "00.0000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                Me.Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            End If
        Loop
        FileClose(1) 'close the file
    End Sub
End Class
