''' <summary>
''' Displacement of each mark between two cycles and its component along a direction: reads the
''' known-point lines (name X Y) of two .MB-style files, as frmCDNgang reads them, and writes
''' KQCDTheoHuong.kq under Documents\CalviMex, loaded into frmDocument's editor.
''' </summary>
Friend Class frmCDTheoHuong

    ''' <summary>
    ''' .MB layout: network name, the counts line (the first is the number of known points), the
    ''' accuracies line, then one "name X Y" line a point. Returns the number of points, or -1 on a
    ''' bad line.
    ''' </summary>
    Private Function DocToaDo(ByVal tep As String, ByRef ten() As String, ByRef X() As Double, ByRef Y() As Double) As Integer
        Dim i, sdg As Integer
        Dim dong As String
        FileOpen(1, tep, OpenMode.Input)
        dong = LineInput(1)
        dong = LineInput(1)
        TachXau(dong)
        sdg = Val(MangXau(0))
        dong = LineInput(1)
        ReDim ten(sdg), X(sdg), Y(sdg)
        For i = 1 To sdg
            dong = LineInput(1)
            TachXau(dong)
            If UBound(MangXau) <> 2 Then
                MsgBox("Dòng nhập điểm gốc " + Chr(34) + dong + Chr(34) & " nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                FileClose(1)
                Return -1
            End If
            ten(i) = MangXau(0) : X(i) = Val(MangXau(1)) : Y(i) = Val(MangXau(2))
        Next
        FileClose(1)
        Return sdg
    End Function

    ''' <summary>
    ''' Angle in radians as "D° M' S"".
    ''' </summary>
    Private Function GocDMS(ByVal rad As Double) As String
        ' Rounded to 0.1" first, so 179° 59' 59.99" reads 180° 00' 00.0".
        Dim g As Double = Math.Round(rad * 180 / Math.PI * 3600, 1)
        Dim d As Integer = Int(g / 3600)
        Dim m As Integer = Int((g - d * 3600) / 60)
        Return d & "° " & Format(m, "00") & "' " & Format(g - d * 3600 - m * 60, "00.0") & """"
    End Function

    Private Sub btTep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTep1.Click, btTep2.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ chu kỳ"
            .Filter = "Tệp số liệu (*.MB)|*.MB|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FileName = ""
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            If sender Is btTep1 Then txtTep1.Text = .FileName Else txtTep2.Text = .FileName
        End With
    End Sub

    Private Sub btTinh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTinh.Click
        On Error GoTo L0
        Dim ten1(), ten2() As String
        Dim X1(), Y1(), X2(), Y2() As Double
        Dim n1, n2, i, j, stt As Integer
        Dim dX, dY, Q, a0 As Double
        Dim sFile As String
        n1 = DocToaDo(txtTep1.Text, ten1, X1, Y1)
        If n1 < 0 Then Exit Sub
        n2 = DocToaDo(txtTep2.Text, ten2, X2, Y2)
        If n2 < 0 Then Exit Sub
        ' The direction is typed as degrees, minutes, seconds ("45 30 00"); missing parts count as 0.
        TachXau(txtPhuongvi.Text & " 0 0")
        a0 = (Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600) * Math.PI / 180
        sFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDTheoHuong.kq"
        FileOpen(2, sFile, OpenMode.Output)
        PrintLine(2, "            KẾT QUẢ TÍNH CÁC THÔNG SỐ CHUYỂN DỊCH THEO HƯỚNG")
        PrintLine(2, "                   ------------------oOo------------------")
        PrintLine(2, "  Chu kỳ 1 : " & txtTep1.Text)
        PrintLine(2, "  Chu kỳ 2 : " & txtTep2.Text)
        PrintLine(2, "  Phương vị hướng : " & GocDMS(a0))
        PrintLine(2, "")
        PrintLine(2, " STT  Tên điểm     dX(mm)     dY(mm)      Q(mm)   Phương vị Q   Q theo hướng(mm)")
        For i = 1 To n1
            For j = 1 To n2
                If ten1(i) = ten2(j) Then
                    stt += 1
                    dX = (X2(j) - X1(i)) * 1000
                    dY = (Y2(j) - Y1(i)) * 1000
                    Q = Math.Sqrt(dX ^ 2 + dY ^ 2)
                    ' alfa(dX, dY) with X north and Y east is the azimuth clockwise from north.
                    PrintLine(2, Format(stt, "0").PadLeft(4) & "  " & ten1(i).PadRight(10) & Format(dX, "0.0").PadLeft(9) & Format(dY, "0.0").PadLeft(11) & _
                        Format(Q, "0.0").PadLeft(11) & GocDMS(alfa(dX, dY)).PadLeft(15) & Format(dX * Math.Cos(a0) + dY * Math.Sin(a0), "0.0").PadLeft(17))
                    Exit For
                End If
            Next
        Next
        FileClose(2)
        If stt = 0 Then
            MsgBox("Hai chu kỳ không có điểm chung", MsgBoxStyle.Information, "Thông báo")
            Exit Sub
        End If
        My.Forms.frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
        My.Forms.frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Me.WindowState = FormWindowState.Minimized
        Exit Sub
L0:
        FileClose(1, 2)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng", MsgBoxStyle.Critical, "Thông báo")
    End Sub

    Private Sub btThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btThoat.Click
        Me.Close()
    End Sub
End Class
