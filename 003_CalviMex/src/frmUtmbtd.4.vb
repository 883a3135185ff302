' Runs a matrix computation for a network of points from angle, distance and azimuth observations,
' then shows the result file. Command1_Click reads the form's parameters, sizes the shared arrays
' from the counts, loads and checks the data, then calls TinhToanMaTran and writes the results.
' TinhToanMaTran turns point names into indices through tgp and dc and feeds each observation in
' turn. It then builds, factors and inverts a symmetric matrix kept in packed lower-triangular
' form in R. The shared flag Coloi ends the run after any step that sets it.
Partial Friend Class frmUtmbtd
    Inherits System.Windows.Forms.Form
    '------------------------------------------------------------------------------
    Private Sub TinhToanMaTran()
        ' On Error Resume Next makes a failing statement be skipped silently, so only Coloi,
        ' checked after hcg, hcc and hcpv, ends this routine early.
        On Error Resume Next
        'Ma trận số A
        If ngoc <> 0 Then
            ' Each angle's three point names become the indices it, ig and ip before hcg and ptc
            ' run; distances and azimuths below do the same with Id and ic.
            For i = 0 To ngoc - 1
                'Xác lập góc
                tgp(goc(i).dt, goc(i).dg, goc(i).dp)
                hcg(it, ig, ip)
                If Coloi = True Then Exit Sub
                ptc()
            Next
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                'Xác lập cạnh đo
                dc(canh(i).dd, canh(i).dc)
                hcc(Id, ic)
                If Coloi = True Then Exit Sub
                ptc()
            Next
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                'Xác lập phương vị
                dc(pvi(i).dd, pvi(i).dc)
                hcpv(Id, ic)
                If Coloi = True Then Exit Sub
                ptc()
            Next
        End If
        'Tính ma trận nghịch đảo ngoài hình elipxoit
        ProgressBar1.Value = 35
        Hermet()
        ' Adds C times its transpose into R, where entry row j, column i (i ≤ j) lives at ir(j)+i;
        ' with nxd=4, ir is 0,1,3,6, so entry (2,1) is at index 4.
        For i = 0 To nxd - 1
            For j = i To nxd - 1
                s = 0
                For k = 0 To d - 1
                    s += C(i, k) * C(j, k)
                Next
                R(i + ir(j)) += s
            Next
        Next
        'Dùng phương pháp Cholesky giải hệ phương trình
        For i = 0 To nxd - 1
            ' In-place Cholesky: each diagonal becomes the square root of itself minus the squares
            ' of that row's earlier factors, and each entry below it loses the dot product of
            ' earlier factors and is divided by that diagonal; a non-positive pivot gives NaN or
            ' infinity rather than an error.
            For j = i - 1 To 0 Step -1
                R(ir(i) + i) -= R(ir(i) + j) ^ 2
            Next
            If i < nxd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
            For j = i + 1 To nxd - 1
                For k = 0 To i - 1
                    R(ir(j) + i) -= R(ir(i) + k) * R(ir(j) + k)
                Next
                R(ir(j) + i) /= R(ir(i) + i)
            Next
        Next
        ProgressBar1.Value = 45
        'Đảo mà trận
        For i = nxd - 1 To 0 Step -1
            ' Columns go from last to first because column i of the inverse needs the finished
            ' columns k > i; results are staged in a since R still holds column i of the factor
            ' until every row j ≥ i is done.
            For j = i To nxd - 1
                a(j) = 0
            Next
            For j = nxd - 1 To i Step -1
                If j = i Then
                    ' Diagonal term: 1/L(i,i)^2 minus the sum over later rows k of
                    ' L(k,i)·X(k,i)/L(i,i).
                    a(j) = 1 / R(ir(i) + i) ^ 2
                    For k = i + 1 To nxd - 1
                        a(j) -= R(ir(k) + i) * a(k) / R(ir(i) + i)
                    Next
                Else
                    For k = i + 1 To nxd - 1
                        ' The inverse is symmetric and only its lower half is stored, so X(j,k) is
                        ' read at ir(j)+k when k < j and at ir(k)+j otherwise.
                        If k < j Then
                            a(j) -= R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                        Else
                            a(j) -= R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                        End If
                    Next
                End If
            Next
            For j = nxd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next
        Next
        'Tính ma trận N
        For i = 0 To nxd - 1
            ' R now holds the inverse, and T times its transpose is subtracted from it in the same
            ' packed layout.
            For j = i To nxd - 1
                s = 0
                For k = 0 To d - 1
                    s += T(i, k) * T(j, k)
                Next
                R(i + ir(j)) -= s
            Next
        Next
    End Sub
    ''' <summary>
    ''' Linear scans; a name that is not found leaves its index at the value from an earlier call,
    ''' and a repeated name resolves to its last match.
    ''' </summary>
    Private Sub tgp(ByRef Diemtrai As String, ByRef Diemgiua As String, ByRef Diemphai As String)
        For k = 0 To nd - 1
            If diem(k).Ten = Diemtrai Then it = k
        Next
        For k = 0 To nd - 1
            If diem(k).Ten = Diemgiua Then ig = k
        Next
        For k = 0 To nd - 1
            If diem(k).Ten = Diemphai Then ip = k
        Next
    End Sub
    ''' <summary>
    ''' Same lookup as tgp, filling Id and ic for one distance or azimuth.
    ''' </summary>
    Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
        For k = 0 To nd - 1
            If diem(k).Ten = Diemdau Then Id = k
        Next
        For k = 0 To nd - 1
            If diem(k).Ten = Diemcuoi Then ic = k
        Next
    End Sub
    Private Sub CmbSSCanh_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CboSSCanh.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Enter moves focus to the Command1 button.
            Case 13
                Command1.Focus()
        End Select
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        ' Coloi is cleared on each click, so only this run's checks can stop the computation.
        Coloi = False
        Tenluoi = txttenluoi.Text
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)
        'Đếm số lượng đối tượng
        Soluong()
        'Khai bao
        nd = sdm + sdg 'Số điểm
        m = ngoc + ncanh + npvi    'Số số liệu đo
        nxd = 2 * nd
        ngc = ngoc + ncanh
        ReDim diem(nd)
        ReDim goc(ngoc)
        ReDim canh(ncanh)
        ReDim pvi(npvi + 2)
        ReDim a(nxd)
        ' Two unknowns per point give a packed matrix of nxd(nxd+1)/2 entries; ir(i)=i(i+1)/2 is
        ' where row i starts, always a whole number since i(i+1) is even.
        ReDim R(nxd * (nxd + 1) / 2 + nxd)
        ReDim ir(nxd * (nxd + 1) / 2)
        For i = 0 To nxd
            ir(i) = i * (i + 1) / 2
        Next
        ReDim Major(nd)
        ReDim Minor(nd)
        ReDim MajorAngle(nd)
        'Đọc dữ liệu từ tệp txt
        Call DocTriDo()
        'Kiểm tra tên điểm
        Call KiemtraTendiem()
        ' A failed name check stops before any matrix work.
        If Coloi = True Then Exit Sub
        ProgressBar1.Value = 10
        'Kiểm tra số liệu đo
        If ngoc = 0 And ncanh = 0 And npvi = 0 Then
            MsgBox("Bạn chưa nhập số liệu ", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        ElseIf ngoc <> 0 And ncanh = 0 And npvi <> 0 Then
            ' Angles plus azimuths with no distances are refused.
            MsgBox("Không tính trường hợp lưới chỉ đo góc và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        Call TinhToanMaTran()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 60
        'Ghi kết quả tính toán ra tệp
        Call GhiKetQuaRaTep()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        'Mở tệp kết quả để xem
        sFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQUTMBTD.KQ"
        ' Opens KQUTMBTD.KQ from the CalviMex folder under the user's personal documents folder as
        ' plain text.
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " + "Đang mở tệp " & sFile
        Me.WindowState = FormWindowState.Minimized
        'Xem đồ hình
        If MsgBox("Bạn có muốn xem đồ hình không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            Call XemDoHinh()
        End If
    End Sub

End Class
