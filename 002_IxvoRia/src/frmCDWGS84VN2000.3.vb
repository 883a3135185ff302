Partial Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    Function OpenFileCoordinate(ByVal FileName As String) As Boolean
        ' An error jumps to the handler at Errh, which closes the file and shows a message, so
        ' a short or unreadable line raises a message instead of leaving cells empty. Returns True
        ' once a file of a known format has been read.
        On Error GoTo Errh
        ' Uses the fixed file number 1, so no other file may hold that number while this runs.
        FileOpen(1, FileName, OpenMode.Input)
        'Ghi tên tệp vào Menu nhanh
        mruList.AddItem(FileName)
        dong = LineInput(1)
        dong = Trim(dong)
        ' Every space is removed from the header before it is matched, so "WGS84 (XY)" and
        ' "WGS84(XY)" both select the same case. Tabs are kept.
        Do While InStr(dong, " ") <> 0
            dong = Replace(dong, " ", "")
        Loop
        ' The first line alone picks the layout of every later line. The match is exact and case
        ' sensitive.
        OpenFileCoordinate = True
        Select Case dong
            Case "WGS84(XY)"
                cboHecu.Text = "WGS84 (XY)"
                ' The row counter is shared by the whole form, so each case resets it before
                ' reading.
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    ' A blank line ends the list. Any lines after it are never read.
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    ' The row count is kept one ahead of the points read, so the grid always ends
                    ' with one empty row.
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    Table1.Rows(i - 1).Cells(1).Value = MangXau(1) 'Tọa độ X
                    Table1.Rows(i - 1).Cells(2).Value = MangXau(2) 'Tọa độ Y
                End While
            Case "WGS84(BL)"
                cboHecu.Text = "WGS84 (BL)"
                'đặt lại tổng số dòng
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    ' Geographic lines hold degrees, minutes and seconds as separate fields.
                    ' Fields 1 to 3 are joined into one cell, and fields 4 to 6 into the next.
                    Table1.Rows(i - 1).Cells(1).Value = _
                        MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                    Table1.Rows(i - 1).Cells(2).Value = _
                        MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                End While
            Case "VN2000(XY)"
                cboHecu.Text = "VN2000 (XY)"
                'đặt lại tổng số dòng
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    Table1.Rows(i - 1).Cells(1).Value = MangXau(1)
                    Table1.Rows(i - 1).Cells(2).Value = MangXau(2)
                End While
            Case "VN2000(BL)"
                cboHecu.Text = "VN2000 (BL)"
                'đặt lại tổng số dòng
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    Table1.Rows(i - 1).Cells(1).Value = _
                        MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                    Table1.Rows(i - 1).Cells(2).Value = _
                        MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                End While
            Case "WGS84(XYH)"
                cboHecu.Text = "WGS84 (XYH)"
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ X, Y, H vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    Table1.Rows(i - 1).Cells(1).Value = MangXau(1) 'Tọa độ X
                    Table1.Rows(i - 1).Cells(2).Value = MangXau(2) 'Tọa độ Y
                    Table1.Rows(i - 1).Cells(3).Value = MangXau(3) 'Độ cao
                End While
            Case "WGS84(BLH)"
                cboHecu.Text = "WGS84 (BLH)"
                'đặt lại tổng số dòng
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    Table1.Rows(i - 1).Cells(1).Value = _
                        MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                    Table1.Rows(i - 1).Cells(2).Value = _
                        MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                    ' With height, the height is the eighth field, after the six angle fields.
                    Table1.Rows(i - 1).Cells(3).Value = MangXau(7) 'Độ cao
                End While
            Case "VN2000(XYH)"
                cboHecu.Text = "VN2000 (XYH)"
                'đặt lại tổng số dòng
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ X, Y, H vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    Table1.Rows(i - 1).Cells(1).Value = MangXau(1)
                    Table1.Rows(i - 1).Cells(2).Value = MangXau(2)
                    Table1.Rows(i - 1).Cells(3).Value = MangXau(3)
                End While
            Case "VN2000(BLH)"
                cboHecu.Text = "VN2000 (BLH)"
                'đặt lại tổng số dòng
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    If Trim(dong) = "" Then Exit While
                    TachXau(dong)
                    'Thêm hàng vào bảng
                    i = i + 1
                    Table1.RowCount = i + 1
                    'Ghi số thứ tự vào cột đầu tiên
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    'Ghi tọa độ vào bảng
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Số hiệu điểm
                    Table1.Rows(i - 1).Cells(1).Value = _
                        MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                    Table1.Rows(i - 1).Cells(2).Value = _
                        MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                    Table1.Rows(i - 1).Cells(3).Value = MangXau(7) 'Độ cao
                End While
            ' This header comes from a handheld GPS waypoint export. Its points are shown as WGS84
            ' geographic with height.
            Case "Grid" & vbTab & "Lat/Lonhddd°mm.mmm'"
                cboHecu.Text = "WGS84 (BLH)"
                'đặt lại tổng số dòng
                i = 0
                'chạy vòng lặp đến cuối tệp thì dừng
                While Not EOF(1)
                    dong = LineInput(1)
                    TachXau(dong)
                    ' Only lines whose first field is "Waypoint" become points. Other lines are
                    ' skipped, and blank lines do not stop the loop here.
                    If MangXau(0) = "Waypoint" Then
                        'Thêm hàng vào bảng
                        i = i + 1
                        Table1.RowCount = i + 1
                        'Ghi số thứ tự vào cột đầu tiên
                        Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                        'Ghi số hiệu điểm vào bảng
                        Table1.Rows(i - 1).Cells(0).Value = MangXau(1)
                        'Tọa độ vĩ độ
                        de = Mid(MangXau(6), 2, Len(MangXau(6)))
                        ' The degree field loses its first character before it is stored as an
                        ' integer. The minutes are decimal and are split into whole minutes and
                        ' seconds.
                        minute = Val(MangXau(7))
                        mi = Fix(minute)
                        ' For example, 12.345 minutes gives 12 minutes and 0.345 × 60 = 20.70
                        ' seconds.
                        se = (minute - mi) * 60
                        Table1.Rows(i - 1).Cells(1).Value = _
                            de & " " & mi & " " & Format(se, "00.00")
                        'Tọa độ kinh độ
                        de = Mid(MangXau(8), 2, Len(MangXau(8)))
                        minute = Val(MangXau(9))
                        mi = Fix(minute)
                        se = (minute - mi) * 60
                        Table1.Rows(i - 1).Cells(2).Value = _
                            de & " " & mi & " " & Format(se, "00.00")
                        ' The height is multiplied by 0.3048 to convert feet to metres. For
                        ' example, 100 becomes 30.480.
                        Table1.Rows(i - 1).Cells(3).Value = _
                            Format(Val(MangXau(10)) * 0.3048, "0.000") 'Độ cao
                    End If
                End While
            ' For an unknown header the file is closed without touching the grid.
            Case Else
                MsgBox("Không nhận ra dạng tọa độ, dòng đầu tiên phải định dạng tọa độ.", MsgBoxStyle.Exclamation, "Thông báo")
                OpenFileCoordinate = False
        End Select
        FileClose(1)
        Exit Function
Errh:
        OpenFileCoordinate = False
        FileClose(1)
        MsgBox("Tệp số liệu nhập không đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
        FileClose(1)
    End Function
End Class
