' Loads and saves a survey data file through the form's point grid, measured-edge grid and six
' accuracy text boxes, and opens a help file. Opening reads the two counts ndiem and ncanh, then
' six values, then one line per point and one per edge, splitting each line with TachXau into
' MangXau. Saving calls Soluong and then writes the same layout, so a saved file can be opened
' again. Both handlers use file number 1 and close it on every exit path, including their error
' labels.
Option Strict Off

Partial Friend Class frmMakeGPS
    Inherits System.Windows.Forms.Form

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpen.Click

        On Error GoTo Loi
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai mặt bằng "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' FileName was cleared before ShowDialog, so it stays empty when the user cancels, and the
        ' handler leaves before opening any file.
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        Input(1, ndiem)
        Input(1, ncanh)
        'so canh do
        Input(1, ms)
        Input(1, RMS) 'luu giu sai so gui 16/03/2009
        Input(1, RATIO)
        Input(1, mx2D)
        Input(1, my2D)
        Input(1, mh)
        ' The grid gets one more row than the count, so every row filled below by index already
        ' exists; for example, ndiem = 5 gives 6 rows, filled at indices 0 to 4.
        If ndiem > 0 Then BangNhapxyh.RowCount = ndiem + 1
        If ncanh > 0 Then BangNhapcanhdo.RowCount = ncanh + 1
        txtms.Text = ms
        txtRMS.Text = RMS
        txtRATIO.Text = RATIO
        txtmx.Text = mx2D
        txtmy.Text = my2D
        txtmh.Text = mh
        ' doc du lieu nhap vao 1 s.Do dinh truoc
        For i = 1 To ndiem
            'bat dieu kien kiem tra tinh dung dan cua du lieu
            dong = LineInput(1)
            TachXau(dong)
            ' Five fields fill all five columns, and four fields leave column 4 empty. Any other
            ' field count stops the load, leaving rows already filled in place.
            If UBound(MangXau) = 4 Then
                'ghi vao luoi thong tin xyh diem doi
                Me.BangNhapxyh.Rows(i - 1).HeaderCell.Value = CStr(i)
                Me.BangNhapxyh.Rows(i - 1).Cells(0).Value = MangXau(0)
                Me.BangNhapxyh.Rows(i - 1).Cells(1).Value = MangXau(1)
                Me.BangNhapxyh.Rows(i - 1).Cells(2).Value = MangXau(2)
                Me.BangNhapxyh.Rows(i - 1).Cells(3).Value = MangXau(3)
                Me.BangNhapxyh.Rows(i - 1).Cells(4).Value = MangXau(4)
            ElseIf UBound(MangXau) = 3 Then
                'ghi vao luoi thong tin xyh diem tre
                Me.BangNhapxyh.Rows(i - 1).HeaderCell.Value = CStr(i)
                Me.BangNhapxyh.Rows(i - 1).Cells(0).Value = MangXau(0)
                Me.BangNhapxyh.Rows(i - 1).Cells(1).Value = MangXau(1)
                Me.BangNhapxyh.Rows(i - 1).Cells(2).Value = MangXau(2)
                Me.BangNhapxyh.Rows(i - 1).Cells(3).Value = MangXau(3)
            Else
                MsgBox("Dòng nhập điểm " & Chr(34) & dong & Chr(34) & " nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                ' This early exit skips the Loi label, so the file must be closed here.
                FileClose(1)
                Exit Sub
            End If
        Next i
        'Nhap canh
        If ncanh = 0 Then GoTo KetThuc
        For i = 1 To ncanh
            dong = LineInput(1)
            TachXau(dong)
            ' Each edge line must split into exactly two fields.
            If UBound(MangXau) = 1 Then
                BangNhapcanhdo.Rows(i - 1).HeaderCell.Value = CStr(i)
                BangNhapcanhdo.Rows(i - 1).Cells(0).Value = MangXau(0)
                BangNhapcanhdo.Rows(i - 1).Cells(1).Value = MangXau(1)
            Else
                MsgBox("Dòng nhập cạnh đo " & Chr(34) & dong & Chr(34) & " nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                FileClose(1)
                Exit Sub
            End If
        Next i
KetThuc:
        FileClose(1)
        Exit Sub
' Any runtime error jumps here, for example a file with fewer lines than the counts claim, or a
' header value Input cannot read.
Loi:
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        On Error GoTo Loi
        With dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogSave.FileName = "" Then Exit Sub
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        Call Soluong()
        PrintLine(1, CStr(ndiem) & " " & CStr(ncanh))
        ' Val turns unparsable text into 0, and the invariant culture writes a period as the
        ' decimal separator whatever the system locale.
        PrintLine(1, Val(txtms.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & Val(txtRMS.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & Val(txtRATIO.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & Val(txtmx.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & Val(txtmy.Text).ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & Val(txtmh.Text).ToString(System.Globalization.CultureInfo.InvariantCulture))
        ' Only the first ndiem rows are written, so the grid's extra trailing row is left out.
        For i = 0 To ndiem - 1
            ' An empty column 4 writes a four-field line, matching the four-field case that
            ' opening accepts.
            If BangNhapxyh.Rows(i).Cells(4).Value <> Nothing Then
                PrintLine(1, BangNhapxyh.Rows(i).Cells(0).Value.ToString, BangNhapxyh.Rows(i).Cells(1).Value.ToString, BangNhapxyh.Rows(i).Cells(2).Value.ToString, BangNhapxyh.Rows(i).Cells(3).Value.ToString, BangNhapxyh.Rows(i).Cells(4).Value.ToString)
            Else
                PrintLine(1, BangNhapxyh.Rows(i).Cells(0).Value.ToString, BangNhapxyh.Rows(i).Cells(1).Value.ToString, BangNhapxyh.Rows(i).Cells(2).Value.ToString, BangNhapxyh.Rows(i).Cells(3).Value.ToString)
            End If
        Next i
        If ncanh = 0 Then GoTo KetThuc
        For i = 0 To ncanh - 1
            PrintLine(1, BangNhapcanhdo.Rows(i).Cells(0).Value.ToString, BangNhapcanhdo.Rows(i).Cells(1).Value.ToString)
        Next i
KetThuc:
        FileClose(1)
        Exit Sub
Loi:
        FileClose(1)
        MsgBox("Không lưu được tệp số liệu", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim duongdan As String
        ' The help file is expected in the application's own directory and is shown by the Windows
        ' HTML Help viewer.
        duongdan = My.Application.Info.DirectoryPath & "\help.chm"
        Call Process.Start("hh.exe", duongdan)
    End Sub
End Class
