' Loads survey measurements into the Bangdiemdo grid from two file formats and sets that grid's
' column headers to suit the chosen input style. Each menu handler lets the user pick a file and
' passes its name to OpenFileSLD or OpenFileGSI. Both readers use file number 1, add the name to
' mruList and write one numbered row per station and per sighting. The readers share the
' form-level counter ndo and working variables such as dong, Xau, Tendiem, Tentram and Madiem, and
' each load starts by setting ndo to 0. Change sets the column count and relabels the headers, but
' it doesn't rewrite values already loaded.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relabels the columns of Bangdiemdo after column 0 to match the checked OptInputStyle option.
    ''' It enables fraGDung for styles 1, 2 and 5 and disables it for styles 3 and 4. Each style is
    ''' tested in turn, so if more than one were checked, the last one tested would set the headers.
    ''' Column 0's header is never set here.
    ''' </summary>
    Private Sub Change()
        On Error Resume Next

        If OptInputStyle1.Checked = True Then
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài xiên "
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            If OptGocdung.Checked = True Then
                Bangdiemdo.Columns(3).HeaderCell.Value = " Góc đứng"
            Else
                Bangdiemdo.Columns(3).HeaderCell.Value = " Góc T.Đỉnh"
            End If
            Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = True
        End If
        If OptInputStyle2.Checked = True Then
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài bằng"
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            If OptGocdung.Checked = True Then
                Bangdiemdo.Columns(3).HeaderCell.Value = " Góc đứng"
            Else
                Bangdiemdo.Columns(3).HeaderCell.Value = " Góc T.Đỉnh"
            End If
            Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = True
        End If

        If OptInputStyle3.Checked = True Then
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài bằng"
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            Bangdiemdo.Columns(3).HeaderCell.Value = "Chênh VD"
            Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = False
        End If

        If OptInputStyle4.Checked = True Then
            ' Style 4 has no vertical or height columns, so the grid drops to four columns and
            ' anything in columns 4 and 5 is removed.
            Bangdiemdo.ColumnCount = 4
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài bằng"
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            Bangdiemdo.Columns(3).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = False
        End If

        ' Style 5 moves the horizontal angle to column 3 and the vertical or zenith angle to
        ' column 4, so column 4 no longer holds the target height.
        If OptInputStyle5.Checked = True Then
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Chỉ trên "
            Bangdiemdo.Columns(2).HeaderCell.Value = "  Chỉ giữa"
            Bangdiemdo.Columns(3).HeaderCell.Value = "  Góc bằng"
            If OptGocdung.Checked = True Then
                Bangdiemdo.Columns(4).HeaderCell.Value = " Góc đứng"
            Else
                Bangdiemdo.Columns(4).HeaderCell.Value = " Góc T.Đỉnh"
            End If
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = True
        End If
    End Sub

    Private Sub mnuTaomoi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTaomoi.Click
        ' On Error Resume Next lets the remaining tables still be cleared if one Clear call fails.
        On Error Resume Next
        BangDiemgoc.Clear()
        Bangdiemdo.Clear()
        BangXYH.Clear()
    End Sub

    ''' <summary>
    ''' Reads a text file made of blocks into Bangdiemdo. Each block is a header line (point,
    ''' station, backsight, Gquy0, Cmay and an optional code) followed by sighting lines. TachXau
    ''' splits each line into MangXau, and every line becomes one grid row whose row header is its
    ''' number, counted from 1. Reading stops at end of file or at the first blank line. Under On
    ''' Error Resume Next a failing step is skipped rather than ending the load.
    ''' </summary>
    Public Sub OpenFileSLD(ByVal FileName As String)
        On Error Resume Next
        FileOpen(1, FileName, OpenMode.Input)
        Call mruList.AddItem(FileName)
        ndo = 0
        ' coTram is True while dong holds a header that hasn't been processed yet. For an empty
        ' file the LineInput below fails and is skipped, and the loop never runs.
        Dim coTram As Boolean = Not EOF(1)
        dong = LineInput(1)
        Do While coTram
            coTram = False
            dong = Trim(dong)
            If dong = "" Then Exit Do
            Call TachXau(dong)
            Tendiem = MangXau(0)
            Tentram = MangXau(1)
            TenDH = MangXau(2)
            Gquy0 = MangXau(3)
            Cmay = Val(MangXau(4))
            If UBound(MangXau) = 5 Then
                Madiem = MangXau(5)
            Else
                Madiem = ""
            End If

            ndo = ndo + 1
            ' RowCount is kept at one more than the number of rows written, so row ndo - 1 exists
            ' for the writes below. For the first header ndo = 1, RowCount = 2 and row 0 is
            ' filled.
            Bangdiemdo.RowCount = ndo + 1
            Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
            Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
            Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
            Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
            Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gquy0, "0.0000")
            Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Cmay, "0.000")
            ' Cell 5 is always written, and it is empty when no sixth field exists.
            Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            ' Sighting lines are read until the next header or a blank line. The line that ends
            ' this loop stays in dong, so the outer loop processes it without reading again.
            Do While Not EOF(1)
                dong = LineInput(1)
                dong = Trim(dong)
                ' The extra parentheses pass dong by value, so TachXau can't change it.
                Call TachXau((dong))
                Tendiem = MangXau(0)
                ' A first field of "tram", in any letter case, marks the next header, and coTram
                ' is set only in that case, so a blank line ends both loops. Example: lines H1, A,
                ' B, TRAM…, C give rows H1, A, B, the new header, then C.
                If (LCase(Trim(Tendiem)) = "tram") Or dong = "" Then coTram = (dong <> "") : Exit Do
                ' Zeroing first matters because a short line leaves MangXau(k) out of range. The
                ' failing assignment is then skipped, so the missing value stays 0 instead of
                ' carrying over from the previous line.
                Kcach = 0 : Gbang = 0 : Gdung = 0 : Ctieu = 0
                Kcach = Val(MangXau(1))
                Gbang = Val(MangXau(2))
                Gdung = Val(MangXau(3))
                Ctieu = Val(MangXau(4))
                If UBound(MangXau) = 5 Then
                    Madiem = MangXau(5)
                Else
                    Madiem = ""
                End If
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = VB6.Format(Kcach, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = VB6.Format(Gbang, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gdung, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Ctieu, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            Loop
        Loop
        FileClose(1)
    End Sub

    Private Sub mnuTheodolite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTheodolite.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' FileName is cleared before the dialog opens, so a cancelled dialog leaves it empty
            ' and no file is loaded.
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName = "" Then
            Exit Sub
        Else
            OpenFileSLD(dlgCommonDialogOpen.FileName)
        End If
    End Sub


    ''' <summary>
    ''' Parses a Leica GSI file line by line. Lines starting with 11 or *11 become sighting rows. 41
    ''' lines with a dot in the fourth character carry a station setup (OCUPAR) or backsight (RE)
    ''' word, and the RE line writes the station row. Other 41 lines supply a code for the row
    ''' written most recently. Numbers are taken from the text around each word's "+" sign with Val.
    ''' </summary>
    Public Sub OpenFileGSI(ByVal FileName As String)
        On Error Resume Next
        FileOpen(1, FileName, OpenMode.Input)
        ' Unlike OpenFileSLD, this reader returns here if the file can't be opened, before the
        ' name is added to mruList.
        If Err.Number <> 0 Then Exit Sub
        Call mruList.AddItem(FileName)
        ndo = 0
        Do While Not EOF(1)
            ' Each word ends with a space; one is added in case the file leaves it off the last word.
            dong = LineInput(1) & " "
            If (Mid(dong, 1, 2) = "11") Or (Mid(dong, 1, 3) = "*11") Then
                ' A value the line lacks (an angles-only sighting has no distance) stays 0, not
                ' the previous line's.
                Kcach = 0 : Gbang = 0 : Gdung = 0
                ii = InStr(1, dong, "+", CompareMethod.Text)
                jj = InStr(ii, dong, " ", CompareMethod.Text)
                ' ii is the first sign and jj the space ending that word. Mid takes everything
                ' from after the sign through that space, so the name keeps one trailing space.
                Xau = Mid(dong, ii + 1, jj - ii)
                ' Each pass drops one leading zero, and the loop bound is fixed at entry, so all
                ' leading zeros can go. Example: "00000105 " becomes "105 ".
                For i = 1 To Len(Xau)
                    If Mid(Xau, 1, 1) = "0" Then
                        Xau = Mid(Xau, 2, Len(Xau))
                    Else
                        Exit For
                    End If
                Next
                Tendiem = Xau
                ii = InStr(jj, dong, "+", CompareMethod.Text)
                jj = InStr(ii, dong, " ", CompareMethod.Text)
                ' Each later word is found by searching on from the previous word's end. This Mid
                ' includes the sign, which Val accepts, so "+03595500" gives 3595500.
                Gbang = Val(Mid(dong, ii, jj - ii))
                ii = InStr(jj, dong, "+", CompareMethod.Text)
                jj = InStr(ii, dong, " ", CompareMethod.Text)
                Gdung = Val(Mid(dong, ii, jj - ii))
                ii = InStr(jj, dong, "+", CompareMethod.Text)
                jj = InStr(ii, dong, " ", CompareMethod.Text)
                Kcach = Val(Mid(dong, ii, jj - ii))
                ' The height word is found by its " 87" prefix, so it may appear anywhere after
                ' the distance. Here the sign is skipped.
                ii = InStr(jj, dong, " 87", CompareMethod.Text)
                If ii > 0 Then
                    ii = InStr(ii, dong, "+", CompareMethod.Text)
                    jj = InStr(ii, dong, " ", CompareMethod.Text)
                    Ctieu = Val(Mid(dong, ii + 1, jj - ii))
                Else
                    Ctieu = 0
                End If
                ndo = ndo + 1
                Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                ' Raw integers are scaled by fixed factors: 3595500 / 100000 gives "35.9550", and
                ' 12345 / 1000 gives "12.345".
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = VB6.Format(Kcach / 1000, "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = VB6.Format(Gbang / 100000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gdung / 100000, "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Ctieu / 1000, "0.000")
            ElseIf (Mid(dong, 1, 2) = "41") Or (Mid(dong, 1, 3) = "*41") Then
                ' A dot in the fourth character marks a line whose first word names its kind.
                ' Otherwise the line's first word is a code.
                If (Mid(dong, 4, 1) = ".") Then
                    ii = InStr(1, dong, "+", CompareMethod.Text)
                    jj = InStr(ii, dong, " ", CompareMethod.Text)
                    Xau = Mid(dong, ii + 1, jj - ii)
                    For i = 1 To Len(Xau)
                        If Mid(Xau, 1, 1) = "0" Then
                            Xau = Mid(Xau, 2, Len(Xau))
                        Else
                            Exit For
                        End If
                    Next
                    ' After OCUPAR, the next word names the station. The instrument height comes
                    ' from the " 88" word on plain 41 lines or the " 44" word on *41 lines, and it
                    ' takes everything after that word's sign up to the end of the line.
                    If Trim(Xau) = "OCUPAR" Then
                        ii = InStr(jj, dong, "+", CompareMethod.Text)
                        jj = InStr(ii, dong, " ", CompareMethod.Text)
                        Xau = Mid(dong, ii + 1, jj - ii)
                        For i = 1 To Len(Xau)
                            If Mid(Xau, 1, 1) = "0" Then
                                Xau = Mid(Xau, 2, Len(Xau))
                            Else
                                Exit For
                            End If
                        Next
                        Tentram = Trim(Xau)
                        If (Mid(dong, 1, 2) = "41") Then
                            ii = InStr(jj, dong, " 88", CompareMethod.Text)
                        Else
                            ii = InStr(jj, dong, " 44", CompareMethod.Text)
                        End If
                        ii = InStr(ii, dong, "+", CompareMethod.Text)
                        Cmay = Val(Mid(dong, ii + 1, Len(dong) - ii))
                    End If
                    ' Tentram and Cmay only reach the grid when an RE line follows, so OCUPAR must
                    ' come before RE.
                    If Trim(Xau) = "RE" Then
                        ii = InStr(jj, dong, "+", CompareMethod.Text)
                        jj = InStr(ii, dong, " ", CompareMethod.Text)
                        Xau = Mid(dong, ii + 1, jj - ii)
                        For i = 1 To Len(Xau)
                            If Mid(Xau, 1, 1) = "0" Then
                                Xau = Mid(Xau, 2, Len(Xau))
                            Else
                                Exit For
                            End If
                        Next
                        TenDH = Xau

                        ' The station row is written now, with "TRAM" in column 0, the stored
                        ' station and height, this backsight name and an orientation of 0. Column
                        ' 5 is not written.
                        ndo = ndo + 1
                        Bangdiemdo.RowCount = ndo + 1
                        Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                        Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                        Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                        Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                        Gquy0 = 0
                        Bangdiemdo.Rows(ndo - 1).Cells(3).Value = VB6.Format(Gquy0, "0.0000")
                        Bangdiemdo.Rows(ndo - 1).Cells(4).Value = VB6.Format(Cmay / 1000, "0.000")

                    End If

                Else
                    ii = InStr(1, dong, "+", CompareMethod.Text)
                    jj = InStr(ii, dong, " ", CompareMethod.Text)
                    Xau = Mid(dong, ii + 1, jj - ii)
                    For i = 1 To Len(Xau)
                        If Mid(Xau, 1, 1) = "0" Then
                            Xau = Mid(Xau, 2, Len(Xau))
                        Else
                            Exit For
                        End If
                    Next
                    Madiem = Xau
                    ' The code goes into column 5 of the last row written, so a code line must
                    ' follow the sighting it belongs to. Before any row exists, Rows(-1) fails and
                    ' the step is skipped.
                    Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                End If
            End If
        Loop
        FileClose(1)
    End Sub

    Private Sub mnuLeicaGSI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLeicaGSI.Click

        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Leica *.gsi"
            .Filter = "Tệp số liệu (*.GSI)|*.GSI|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With

        ' This handler has no error trap of its own, and OpenFileGSI traps its own errors.
        If dlgCommonDialogOpen.FileName <> "" Then OpenFileGSI(dlgCommonDialogOpen.FileName)

    End Sub


End Class
