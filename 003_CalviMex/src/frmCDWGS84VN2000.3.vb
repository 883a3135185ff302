' Loads a coordinate text file into the form's grid Table1 and selects the matching coordinate
' system in cboHecu. The method opens the file as file number 1 and adds its name to mruList. It
' reads the first line as a header and picks a branch by it. Each branch reads the remaining
' lines, has TachXau split each one into mangxau, and copies or converts those fields into the
' row's cells. Any runtime error jumps to the LoiDocFile handler, which closes the file and
' returns False.
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the first line as the format name, then fills Table1 from the remaining lines and sets
    ''' cboHecu to match that format. Returns True once a file of a known format has been read.
    ''' </summary>
    Public Function OpenFileCoordinate(ByVal FileName As String) As Boolean
        ' From here on, any runtime error, such as the file failing to open, jumps to LoiDocFile.
        On Error GoTo LoiDocFile
        ' File number 1 is fixed, and every LineInput, EOF and FileClose below refers to it.
        FileOpen(1, FileName, OpenMode.Input)
        ' The name is recorded before the header is checked, so a file with an unknown format is
        ' still added to the list.
        mruList.AddItem(FileName)
        dong = LineInput(1)
        dong = Trim(dong)
        ' Removes all spaces so that a header written as "WGS84 (XY)" matches "WGS84(XY)". Tabs
        ' are not removed, which is why the tab inside the waypoint header at its Case still
        ' matches.
        Do While InStr(dong, " ")
            dong = Replace(dong, " ", "")
        Loop

        ' Set before the branches run. Only Case Else and the error handler turn it to False, so a
        ' known header with no data rows still returns True.
        OpenFileCoordinate = True
        Select Case dong
            Case "WGS84(XY)"
                cboHecu.Text = "WGS84 (XY)"
                ' i counts the rows filled so far. RowCount is kept one above i, so after 3 points
                ' the grid has 4 rows and the last one is empty. Header cells are numbered from 1.
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    Table1.Rows(i - 1).Cells(1).Value = mangxau(1)
                    Table1.Rows(i - 1).Cells(2).Value = mangxau(2)
                Loop
            Case "WGS84(BL)"
                cboHecu.Text = "WGS84 (BL)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    ' In BL files each angle is written as separate degree, minute and second
                    ' fields. The line "P1 21 01 30.5 105 48 12.0" gives "21 01 30.5" for B and
                    ' "105 48 12.0" for L.
                    Table1.Rows(i - 1).Cells(1).Value = (mangxau(1) & " " & mangxau(2) & " " & mangxau(3))
                    Table1.Rows(i - 1).Cells(2).Value = (mangxau(4) & " " & mangxau(5) & " " & mangxau(6))
                Loop
            Case "VN2000(XY)"
                cboHecu.Text = "VN2000 (XY)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    Table1.Rows(i - 1).Cells(1).Value = mangxau(1)
                    Table1.Rows(i - 1).Cells(2).Value = mangxau(2)
                Loop
            Case "VN2000(BL)"
                cboHecu.Text = "VN2000 (BL)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    Table1.Rows(i - 1).Cells(1).Value = (mangxau(1) & " " & mangxau(2) & " " & mangxau(3))
                    Table1.Rows(i - 1).Cells(2).Value = (mangxau(4) & " " & mangxau(5) & " " & mangxau(6))
                Loop

            Case "WGS84(XYH)"
                cboHecu.Text = "WGS84 (XYH)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    Table1.Rows(i - 1).Cells(1).Value = mangxau(1)
                    Table1.Rows(i - 1).Cells(2).Value = mangxau(2)
                    ' The XYH formats add a fourth column, filled from the fourth field.
                    Table1.Rows(i - 1).Cells(3).Value = mangxau(3)
                Loop
            Case "WGS84(BLH)"
                cboHecu.Text = "WGS84 (BLH)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    Table1.Rows(i - 1).Cells(1).Value = (mangxau(1) & " " & mangxau(2) & " " & mangxau(3))
                    Table1.Rows(i - 1).Cells(2).Value = (mangxau(4) & " " & mangxau(5) & " " & mangxau(6))
                    ' In BLH files the height comes after the six angle fields, so it is field 7.
                    Table1.Rows(i - 1).Cells(3).Value = mangxau(7)
                Loop
            Case "VN2000(XYH)"
                cboHecu.Text = "VN2000 (XYH)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    Table1.Rows(i - 1).Cells(1).Value = mangxau(1)
                    Table1.Rows(i - 1).Cells(2).Value = mangxau(2)
                    Table1.Rows(i - 1).Cells(3).Value = mangxau(3)
                Loop
            Case "VN2000(BLH)"
                cboHecu.Text = "VN2000 (BLH)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    Table1.Rows(i - 1).Cells(1).Value = (mangxau(1) & " " & mangxau(2) & " " & mangxau(3))
                    Table1.Rows(i - 1).Cells(2).Value = (mangxau(4) & " " & mangxau(5) & " " & mangxau(6))
                    Table1.Rows(i - 1).Cells(3).Value = mangxau(7)
                Loop
            ' This header comes from a waypoint export and is loaded in the WGS84 (BLH) layout.
            ' This branch has no blank-line stop and reads to the end of the file. Only lines
            ' whose first field is "Waypoint" become rows, and all other lines are skipped.
            Case "Grid	Lat/Lonhddd°mm.mmm'"
                cboHecu.Text = "WGS84 (BLH)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    TachXau(dong)
                    If mangxau(0) = "Waypoint" Then
                        i = i + 1
                        Table1.RowCount = i + 1
                        Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                        ' Field 1 is the point name. Field 0 holds only the "Waypoint" marker.
                        Table1.Rows(i - 1).Cells(0).Value = mangxau(1)
                        ' Drops the first character, the leading letter of the hddd form, so "N21"
                        ' becomes "21".
                        de = Mid(mangxau(6), 2, Len(mangxau(6)))
                        ' Turns decimal minutes into whole minutes and seconds. A value of 12.345
                        ' gives mi 12 and se 20.7, so the cell reads "21 12 20.70".
                        minute = Val(mangxau(7))
                        mi = Fix(minute)
                        se = (minute - mi) * 60
                        Table1.Rows(i - 1).Cells(1).Value = (de & " " & mi & " " & Format(se, "00.00"))

                        de = Mid(mangxau(8), 2, Len(mangxau(8)))
                        minute = Val(mangxau(9))
                        mi = Fix(minute)
                        se = (minute - mi) * 60
                        Table1.Rows(i - 1).Cells(2).Value = (de & " " & mi & " " & Format(se, "00.00"))


                        ' Multiplies field 10 by 0.3048 to turn feet into metres, so 100 becomes
                        ' "30.480".
                        Table1.Rows(i - 1).Cells(3).Value = Format(Val(mangxau(10)) * 0.3048, "0.000")
                    End If
                Loop
            Case "WGS84-Lat/Lon-decimal"
                cboHecu.Text = "WGS84 (BLH)"
                i = 0
                Do While Not EOF(1)
                    dong = LineInput(1)
                    ' A blank line ends the data here too, so a trailing one is not read as a point.
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = mangxau(0)
                    ' Packs decimal degrees into a single ddmmss number. For 21.5125, de is 21 and
                    ' 0.5125 × 60 = 30.75, so mi is 30 and se is 45. The result is 21 × 10000 + 30
                    ' × 100 + 45 = 213045, which is then formatted with the pattern chosen in
                    ' cboFomatAngle.
                    deg = Val(mangxau(1))
                    de = Fix(deg)
                    mi = Fix((deg - de) * 60)
                    se = ((deg - de) * 60 - mi) * 60
                    deg = de * 10000 + mi * 100 + se
                    Table1.Rows(i - 1).Cells(1).Value = Format(deg, cboFomatAngle.Text)

                    deg = Val(mangxau(2))
                    de = Fix(deg)
                    mi = Fix((deg - de) * 60)
                    se = ((deg - de) * 60 - mi) * 60
                    deg = de * 10000 + mi * 100 + se
                    Table1.Rows(i - 1).Cells(2).Value = Format(deg, cboFomatAngle.Text)

                    ' The height is not converted, only formatted with the pattern chosen in
                    ' cboFomatCoor.
                    Table1.Rows(i - 1).Cells(3).Value = Format(Val(mangxau(3)), cboFomatCoor.Text)

                Loop

            Case Else
                ' An unknown header shows a warning and returns False. No rows are read, and the
                ' file is still closed below.
                MsgBox("Không nhận ra dạng tọa độ, dòng đầu tiên phải định dạng tọa độ.", MsgBoxStyle.Exclamation, _
                "Thông báo")
                OpenFileCoordinate = False
        End Select

        FileClose(1)
        ' Keeps the normal path out of the error handler.
        Exit Function
LoiDocFile:
        ' Rows written before the error stay in Table1, even though the method returns False.
        OpenFileCoordinate = False
        FileClose(1)
        MsgBox("Không đọc được tệp tọa độ.", MsgBoxStyle.Exclamation, "Thông báo")
    End Function
End Class
