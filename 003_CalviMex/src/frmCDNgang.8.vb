' Runs a plane network adjustment from the form's inputs when Command1 is clicked, then offers to
' show the results. It reads the error settings, sizes the shared arrays from counts read after
' Soluong, copies point names from the grid, and calls the reading, checking,
' approximate-coordinate, correction, matrix and report steps in that order. The shared Coloi flag
' is cleared first and tested after the stages, so a stage that sets it ends the run and hides the
' progress bar. The trial gate and input checks return early in the same way.
Partial Class frmCDNgang
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' With On Error Resume Next, a runtime error in a statement, such as a grid cell whose
        ' Value is Nothing, does not stop the handler; execution continues at the next statement.
        On Error Resume Next
        '------------------------------------------------------------------
        Coloi = False
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0

        Tenluoi = txttenluoi.Text
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)
        ' Soluong must come first, because the ReDim below takes its sizes from ngoc, ncanh, npvi
        ' and sdg.
        Soluong()
        ' ReDim without Preserve gives fresh arrays on each run; diem is sized from sdg so the
        ' names in the first sdg rows of BangNhapdiemgoc are in place before DocTriDo runs.
        ReDim goc(ngoc), canh(ncanh), pvi(npvi + 1), P(ngoc + ncanh + npvi), diem(sdg)
        For i = 0 To sdg - 1
            diem(i).Ten = Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString)
        Next i
        DocTriDo()
        ProgressBar1.Value = 5

        TimDiemMoi()
        KiemtraTendiem()
        ProgressBar1.Value = 10

        '---------------------------------------------------------------------------
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        m = ngoc + ncanh + npvi ' số trị đo
        nxd = 2 * nd ' số ẩn
        ngc = ngoc + ncanh ' tổng số góc và cạnh
        mQ = Val(txtmQ.Text)

        ' a always gets an upper bound of at least 7; for nd = 3, nxd = 6, so a is sized 7.
        If nxd < 7 Then
            ReDim a(7)
        Else : ReDim a(nxd)
        End If
        ' R and ir use packed triangular storage, with the diagonal of row i at i*(i+1)/2; for nxd
        ' = 4, ir(0..4) = 0, 1, 3, 6, 10 and R has upper bound 10 + 4 = 14, and i*(i+1) is always
        ' even, so the division is exact.
        ReDim R(nxd * (nxd + 1) / 2 + nxd), X(nxd), V(m), ir(nxd * (nxd + 1) / 2), Major(nd), Minor(nd), MajorAngle(nd)
        For i = 0 To nxd
            ir(i) = i * (i + 1) / 2 'Mảng chỉ dòng phần tử trên đường chéo thứ i
        Next i

        ' Without a key or serial, the run continues only while nxd is at most 40, which is 20
        ' points; for nd = 21, nxd = 42, so the run stops here and offers the registration form.
        If Not FindKey() And Not FindSerial() And nxd > 40 Then
            ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & Chr(10) & Chr(13) + "Số lượng điểm không quá 20 điểm." & Chr(10) & Chr(13) + Chr(10) & Chr(13) + "Xin vui lòng cắm khoá cứng hoặc" & Chr(10) & Chr(13) + "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If (MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes) Then My.Forms.frmDangky.ShowDialog()
            Exit Sub
        End If

        If ngoc = 0 And ncanh = 0 And npvi = 0 Then
            MsgBox("Bạn chưa nhạp số liệu ", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ' Each error setting is required only when its count is nonzero; for ncanh, only the sum
        ' of msa and msb must be positive, so either one may be zero.
        If npvi > 0 And Val(txtma.Text) <= 0 Then
            MsgBox("Bạn chưa nhập sai số đo phương vị gốc", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If ngoc > 0 And Val(txtmb.Text) <= 0 Then
            MsgBox("Bạn chưa nhập sai số đo góc", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If ncanh > 0 And Val(txtmsa.Text) + Val(txtmsb.Text) <= 0 Then
            MsgBox("Bạn chưa nhập sai số đo a, b của máy đo dài", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ' Two mixes are refused: ngoc and npvi nonzero with ncanh zero, and ncanh and npvi nonzero
        ' with ngoc zero.
        If (ngoc <> 0 And ncanh = 0 And npvi <> 0) Then
            MsgBox("Không tính trường hợp lưới chỉ đo góc và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If (ngoc = 0 And ncanh <> 0 And npvi <> 0) Then
            MsgBox("Không tính trường hợp lưới chỉ đo cạnh và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        '------------------------------------------------------------------
        'Tính tọa độ gần đúng
        '------------------------------------------------------------------
        If sdg < nd Then
            ' This runs only when nd exceeds sdg; when they are equal, the step is skipped.
            TinhToaDoGanDung()
        End If
        ProgressBar1.Value = 15
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ' CaiChinhTriDo runs only when Check1 is ticked and ncanh is nonzero, and Coloi is tested
        ' straight after it, so a failed correction never reaches the matrix step.
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then CaiChinhTriDo()
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        'Gan ma cho cac diem moi    
        For i = 0 To nd - 1
            ' For nd = 5 and sdm = 3, the codes are 0, 0, 0, 1, 1.
            If i < sdm Then diem(i).ma = 0 Else : diem(i).ma = 1
        Next i
        '------------------------------------------------------------------
        'Lập ma trận thiết kế và ma trận trọng số
        '------------------------------------------------------------------  

        TinhToanMaTran()
        ProgressBar1.Value = 45
        ' Coloi is tested before the reports are written, so they are not written if the
        ' matrix step set it.
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ' Both reports are written before Coloi is tested, so a failure in the text report still
        ' lets the Word report run.
        GhiKetQuaRaTepText()
        GhiKetQuaRaTepWord()
        ' A report that could not be written has shown its error; the job is not called done.
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        If MsgBox("Đã bình sai xong: Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            My.Forms.frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
            My.Forms.frmFormatFile.ShowDialog()
            ' Only the exact value "Text" loads the .kq file as plain text; any other value loads
            ' the .doc file as rich text.
            If FormatFile = "Text" Then
                sFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDNgang.kq"
                My.Forms.frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            Else
                sFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDNgang.doc"
                My.Forms.frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            End If
            My.Forms.frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
            If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                ' The path is wrapped in Chr(34) quotes so that Word receives it as a single
                ' argument even if the folder path contains spaces.
                Call System.Diagnostics.Process.Start("winword.exe", Chr(34) & System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDNgang.doc" & Chr(34))
            End If
        End If
        ' This question is asked whether or not the results were viewed, but only after a
        ' successful run, because every failure path exits earlier.
        If MsgBox("Bạn có muốn xem đồ hình không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then XemDoHinh()
    End Sub

End Class
