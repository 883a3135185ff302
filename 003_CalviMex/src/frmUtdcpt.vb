' Estimates the expected accuracy of a levelling network hung from known points, using only each
' line's length in km or its number of stations, not observed height differences. The form reads
' known point names and height-difference lines from two grids, forms the normal matrix, factors
' and inverts it in place, and writes standard errors to a text report and an RTF report.
' Command1_Click drives the run: DocTriDo (through Soluong) fills diem and trido, TinhToanMaTran
' builds and inverts the matrix in R with help from LPTC and st, and SSTP_hi gives each line's
' variance factor. All steps share the form-level counters and counts, and failures are signalled
' through Coloi.
Option Strict Off
Option Explicit On
Imports CalviMex.mdString
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmUtdcpt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared loop counters. LPTC reads i from the loop in TinhToanMaTran, and st reuses k, so a
    ''' routine that loops on one of these moves the caller's loop position too.
    ''' </summary>
    Dim j, i, k, m As Short
    ''' <summary>
    ''' ng is the number of known points, ndo the number of lines, nd the number of distinct points,
    ''' and nxd = nd - ng the number of unknown points; ii and jj are used only by LPTC.
    ''' </summary>
    Dim n, ii, jj, nxd, nd, ng, ndo As Short
    Dim i2 As Short
    ''' <summary>
    ''' i1 and i2 are set by st to the diem indices of a line's back and front points.
    ''' </summary>
    Dim i1 As Short
    Dim dem As Short
    ''' <summary>
    ''' TongSN is the total of all line lengths or station counts, summed in DocTriDo.
    ''' </summary>
    Dim s, TongSN As Double
    ''' <summary>
    ''' mo is the unit-weight standard error in mm, chosen in Command1_Click. maxH is the largest
    ''' diagonal of the inverted matrix and maxhij is the largest line variance factor P.
    ''' </summary>
    Dim mo, maxhij, maxH As Double
    ''' <summary>
    ''' imaxH indexes diem and imaxhij indexes trido; both identify the weakest element that the
    ''' reports name.
    ''' </summary>
    Dim imaxhij, imaxH As Short
    Dim Tenluoi As String
    ''' <summary>
    ''' Coloi is cleared at the start of a run and set by any step that fails, so the next step can
    ''' stop.
    ''' </summary>
    Dim Coloi As Boolean
    ''' <summary>
    ''' ma is 0 for an unknown point and 1 for a known point, matching the order DocTriDo leaves in
    ''' diem.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim ma As Short
        Dim H As Double
    End Structure
    ''' <summary>
    ''' ds is the back point, dt the front point, and sn the line's weight base: km or station
    ''' count, depending on the option buttons.
    ''' </summary>
    Private Structure TridoChenhcao
        Dim ds As String
        Dim dt As String
        Dim hi As Double
        Dim sn As Double
    End Structure
    ''' <summary>
    ''' After DocTriDo, the unknown points occupy indices 0 to nxd-1 and the known points occupy nxd
    ''' to nd-1. Matrix row and column numbers are these same indices.
    ''' </summary>
    Dim diem() As Point
    'UPGRADE_WARNING: Lower bound of array trido was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
    Dim trido() As TridoChenhcao
    'UPGRADE_WARNING: Lower bound of array a was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
    'UPGRADE_WARNING: Lower bound of array R was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
    Dim a(), R(), P(), V(), X() As Double
    'UPGRADE_WARNING: Lower bound of array ir was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
    Dim ir() As Integer
    ''' <summary>
    ''' Returns the document window to full size once this form is gone.
    ''' </summary>
    Private Sub frmUtdcpt_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub 'Phục hồi lại cửa sổ trước
    ''' <summary>
    ''' Closing disposes the form, so the Disposed handler above also runs.
    ''' </summary>
    Private Sub frmUtdcpt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Clears both grids and labels their columns. Column 2 of Bang2 shows km or station count
    ''' depending on which weighting option is checked.
    ''' </summary>
    Private Sub frmUtdc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Bang1.Clear()
        Bang1.Columns(0).HeaderText = "    Tên điểm"
        Bang2.Clear()
        Bang2.Columns(0).HeaderText = "Đ.sau(i)"
        Bang2.Columns(1).HeaderText = "Đ.trước(j)"
        If optBStheotuyen.Checked = True Then
            Bang2.Columns(2).HeaderText = "S (km)"
        Else
            Bang2.Columns(2).HeaderText = "(n) trạm"
        End If
    End Sub
    Private Sub frmUtdc_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' While this form is minimised it stays on top and the document window fills the screen.
        ' In any other state the document window is shown at normal size.
        If WindowState = FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub
    ''' <summary>
    ''' Counts the filled rows in each grid and sizes diem and trido. Each array gets one slot more
    ''' than its count, because ReDim takes an upper bound.
    ''' </summary>
    Private Sub Soluong()
        ng = 0 : ndo = 0
        For i = 0 To Bang1.RowCount - 1
            ' Counting stops at the first blank name, so any row after a gap is ignored.
            If Bang1.Rows(i).Cells(0).Value <> vbNullString Then ng = ng + 1 Else Exit For
        Next i
        For i = 0 To Bang2.RowCount - 1
            ' A line counts only if all three cells are filled. The first incomplete row ends the
            ' list.
            If (Bang2.Rows(i).Cells(0).Value <> vbNullString And Bang2.Rows(i).Cells(1).Value <> vbNullString And Bang2.Rows(i).Cells(2).Value <> vbNullString) Then ndo = ndo + 1 Else Exit For
        Next i
        'Đã tìm được số điểm gốc là ng và số trị đo là ndo
        ReDim diem(ng)
        'UPGRADE_WARNING: Lower bound of array trido was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
        ReDim trido(ndo)
    End Sub
    '*******************************************************
    Private Sub DocTriDo()
        ' Any runtime error jumps to L2, which sets Coloi so that Command1_Click stops before
        ' building the matrix.
        On Error GoTo L2
        Soluong()
        For i = 0 To ng - 1
            diem(i).Ten = Bang1.Rows(i).Cells(0).Value
        Next i
        ' nd starts at ng because diem(0..ng-1) already hold the known names. New names are
        ' appended after them.
        TongSN = 0 : nd = ng
        For i = 0 To ndo - 1
            trido(i).ds = Bang2.Rows(i).Cells(0).Value
            trido(i).dt = Bang2.Rows(i).Cells(1).Value
            trido(i).sn = Bang2.Rows(i).Cells(2).Value
            TongSN = TongSN + trido(i).sn
        Next i
        'Tìm và thêm các điểm chưa biết vào mảng
        For i = 0 To ndo - 1
            ' Linear search over the names seen so far, so a point used by many lines is stored
            ' only once.
            For j = 0 To nd - 1
                If trido(i).ds = diem(j).Ten Then GoTo L0
            Next j
            ' Soluong left diem with ng+1 slots, so UBound(diem) equals nd before each append and
            ' growing by one keeps diem(nd) in range.
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).Ten = trido(i).ds : nd = nd + 1
L0:
1:          For j = 0 To nd - 1
                ' Same search for the front point. It uses the nd just updated, so a line whose
                ' two ends share a name adds that name only once.
                If trido(i).dt = diem(j).Ten Then GoTo L1
            Next j
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).Ten = trido(i).dt : nd = nd + 1
L1:
2:      Next i
        'Tìm số các đỉêm chưa biết
        nxd = nd - ng
        'Đưa các điểm chưa biết về trước
        For i = 0 To nxd - 1
            ' Moves the new names to the front. The source i+ng is always ahead of any slot
            ' already overwritten. For example, known A and B with lines A-P, P-Q and Q-B give
            ' A,B,P,Q; after this loop and the next one the order is P,Q,A,B and ma is 0,0,1,1.
            diem(i).Ten = diem(i + ng).Ten
            diem(i).ma = 0
        Next i
        For i = nxd To nd - 1
            ' The known names are read back from the grid, because the copy above has overwritten
            ' their original slots.
            diem(i).Ten = Bang1.Rows(i - nxd).Cells(0).Value
            diem(i).ma = 1
        Next i
        Exit Sub
L2:     Coloi = True
        MsgBox("Có lỗi tìm điểm mới đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    ''' <summary>
    ''' Finds the diem indices of a line's two points. If a name is not found, i1 or i2 keeps the
    ''' value from the previous call.
    ''' </summary>
    Private Sub st(ByRef Diemsau As String, ByRef Diemtruoc As String)
        On Error Resume Next
        For k = 0 To nd - 1
            If diem(k).Ten = Diemsau Then i1 = k : Exit For
        Next k
        For k = 0 To nd - 1
            If diem(k).Ten = Diemtruoc Then i2 = k : Exit For
        Next k
    End Sub
    ''' <summary>
    ''' Adds one line's weighted outer product a·aᵀ/sn into the packed normal matrix. Element (row
    ''' jj, column ii) with ii ≤ jj is stored at ir(jj)+ii. The sn used is trido(i) from the
    ''' caller's loop.
    ''' </summary>
    Private Sub LPTC()
        On Error Resume Next
        For ii = 0 To nxd - 1
            ' Only jj ≥ ii is accumulated, because the matrix is symmetric. For a line between
            ' unknown points u and v, this adds +1/sn to both diagonals and −1/sn to their shared
            ' off-diagonal slot.
            For jj = ii To nxd - 1
                'UPGRADE_WARNING: Couldn't resolve default property of object a(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) / (trido(i).sn)
            Next jj
        Next ii
    End Sub
    ''' <summary>
    ''' For each line, P(i) = aᵀQa, where Q is the inverse now held in R and a has −1 at the back
    ''' point and +1 at the front point. This is the line's variance factor. A line whose ends are
    ''' both known gets P = 0.
    ''' </summary>
    Private Sub SSTP_hi()
        On Error Resume Next
        For i = 0 To ndo - 1
            For j = 0 To nxd - 1
                'UPGRADE_WARNING: Couldn't resolve default property of object a(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                a(j) = 0
            Next j
            st(trido(i).ds, trido(i).dt)
            ' Known points have indices ≥ nxd and carry no matrix column, so they get no
            ' coefficient.
            If i1 < nxd Then a(i1) = -1
            If i2 < nxd Then a(i2) = 1
            'UPGRADE_WARNING: Couldn't resolve default property of object P(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            P(i) = 0
            ' With a = (−1, 1) over two unknowns, this gives P = Q00 + Q11 − 2·Q10.
            For j = 0 To nxd - 1
                s = 0
                For k = 0 To nxd - 1
                    ' Only the lower triangle is stored, so Q(j,k) is read from whichever of the
                    ' two slots holds it.
                    If j >= k Then s = s + a(k) * R(k + ir(j)) Else s = s + a(k) * R(j + ir(k))
                Next k
                'UPGRADE_WARNING: Couldn't resolve default property of object a(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                P(i) = P(i) + s * a(j)
            Next j
        Next i
    End Sub
    Private Sub TinhToanMaTran()
        On Error GoTo L0
        ' Forms the normal matrix by looping over every line. R must be all zeros on entry, which
        ' the ReDim in Command1_Click ensures.
        For i = 0 To ndo - 1       'tinh ma tran thuan
            For j = 0 To nxd - 1
                'UPGRADE_WARNING: Couldn't resolve default property of object a(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                a(j) = 0
            Next j
            ' st and LPTC must stay inside this loop: LPTC takes the weight from trido(i) for the
            ' current i.
            st(trido(i).ds, trido(i).dt)
            If i1 < nxd Then a(i1) = -1
            If i2 < nxd Then a(i2) = 1
            LPTC()
        Next i
        ProgressBar1.Value = 50
        ' In-place Cholesky factorisation N = L·Lᵀ, with L(j,i) stored where N(j,i) was. It needs
        ' N to be positive definite, which holds when every unknown point is tied through lines to
        ' a known point.
        For i = 0 To nxd - 1
            For j = i - 1 To 0 Step -1
                ' Diagonal: L(i,i)² = N(i,i) minus the sum of the squares of row i's earlier
                ' entries.
                R(ir(i) + i) = R(ir(i) + i) - ((R(ir(i) + j)) ^ 2)
            Next j
            If i < nxd Then R(ir(i) + i) = System.Math.Sqrt(R(ir(i) + i))
            For j = i + 1 To nxd - 1
                For k = 0 To i - 1
                    ' Off-diagonal: subtract the dot product of rows i and j over columns before
                    ' i, then divide by L(i,i).
                    R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                Next k
                R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
            Next j
        Next i
        ' Inverts in place, one column at a time from the last column to the first. Column i of Q
        ' is built in a(j) for j ≥ i from L's column i and from the Q columns to its right, which
        ' earlier passes have already stored. Example: nxd = 1 with two lines of 2 km each gives N
        ' = 0.5 + 0.5 = 1, L = 1 and Q = 1.
        For i = nxd - 1 To 0 Step -1
            'UPGRADE_WARNING: Couldn't resolve default property of object a(0). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            For j = i To nxd - 1
                ' a is reused as scratch, so the entries it will receive are cleared first.
                a(j) = 0
            Next j
            ' j runs downward so that every a(k) with k > i is ready before the diagonal a(i),
            ' which depends on them.
            For j = nxd - 1 To i Step -1
                ' Diagonal: Q(i,i) = 1/L(i,i)² − Σₖ L(k,i)·Q(k,i)/L(i,i), summed over k > i.
                If j = i Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object a(j). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    a(j) = 1 / (R(ir(i) + i) ^ 2)
                    For k = i + 1 To nxd - 1
                        'UPGRADE_WARNING: Couldn't resolve default property of object a(j). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
                    Next k
                Else
                    ' Off-diagonal: Q(j,i) = −Σₖ L(k,i)·Q(k,j)/L(i,i). Q(k,j) is read from slot
                    ' ir(k)+j or ir(j)+k, whichever lies in the stored lower triangle.
                    For k = i + 1 To nxd - 1
                        If k >= j Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object a(j). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                        Else
                            'UPGRADE_WARNING: Couldn't resolve default property of object a(j). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                        End If
                    Next k
                End If
            Next j
            ' Column i is written back only after all its a values exist, because the loops above
            ' still read L(k,i) from the same slots.
            For j = nxd - 1 To i Step -1
                'UPGRADE_WARNING: Couldn't resolve default property of object a(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                R(ir(j) + i) = a(j)
            Next j
        Next i
        ProgressBar1.Value = 60
        ' The largest diagonal of Q marks the weakest point height, whose standard error is
        ' mo·√maxH.
        maxH = 0 : 'xac dinh maxH 
        For i = 0 To nxd - 1
            If R(i + ir(i)) > maxH Then maxH = R(i + ir(i)) : imaxH = i
        Next i
        ' SSTP_hi needs the finished inverse, so it must run after the inversion.
        SSTP_hi()
        maxhij = 0      ' xac dinh maxhij
        For i = 0 To ndo - 1
            If P(i) > maxhij Then maxhij = P(i) : imaxhij = i
        Next i
        ProgressBar1.Value = 80
        Exit Sub
' Only errors that the runtime raises reach this handler. It sets Coloi so that no report is
' written.
L0:     Coloi = True
        MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    ''' <summary>
    ''' Writes the plain-text report. Every error is resumed, so only the open is checked
    ''' explicitly; a later failure lets the remaining lines continue.
    ''' </summary>
    Private Sub VietKetQuaRaTep()
        On Error Resume Next
        Dim TgQFF As String = "" : Dim ngay As String = "" : Dim thang As String = "" : Dim nam As String = ""
        Tenluoi = txttenluoi.Text
        Err.Clear()
        ' The CalviMex folder under My Documents must already exist. Otherwise the open fails and
        ' the check below shows the error message.
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCPT.KQ", OpenMode.Output)
        If Err.Number <> 0 Then Coloi = True : MsgBox("Có lỗi ghi tệp kết quả.", MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        PrintLine(2, "             KÕt Qña ¦íc TÝnh L­íi §é Cao Phô Thuéc ")
        ' Centres the network name on column 33. Names of up to 64 characters keep the padding at
        ' 1 or more.
        PrintLine(2, Space(33 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     | ChØ Tiªu Kü ThuËt L­íi |")
        PrintLine(2, "                     *========================*" & vbCrLf)
        PrintLine(2, "                        1.Tæng sè ®iÓm....: " & CStr(nd))
        PrintLine(2, "                        2.Sè ®iÓm ®Þnh vÞ.: " & CStr(ng))
        PrintLine(2, "                        3.Sè ®iÓm míi.....: " & CStr(nxd))
        PrintLine(2, "                        4.Sè  trÞ  ®o.....: " & CStr(ndo) & vbCrLf)
        PrintLine(2, "                     *=========ooOOoo=========*" & vbCrLf)
        PrintLine(2, "                         §é Cao Khëi TÝnh")
        PrintLine(2, "                        *======oooo======*")
        PrintLine(2, "                 #=====o============o===========#")
        PrintLine(2, "                 | STT |  Tªn §iÓm  |  Ghi chó  |")
        PrintLine(2, "                 |=====o============o===========|")
        ' Known points sit at indices nxd to nd−1, so the serial number printed is i+1−nxd.
        For i = nxd To nd - 1
            Dim Temp As String
            ' Str puts a leading space before positive numbers, so Len(Str(7)) is 2 and Space(3)
            ' pads the serial column to four characters. Names are padded to eight characters.
            Temp = "                 | " & CStr(i + 1 - nxd) & Space(5 - Len(Str(i + 1 - nxd))) & "|  " & diem(i).Ten & Space(8 - Len(diem(i).Ten)) & "  |           |"
            PrintLine(2, Temp)
        Next
        PrintLine(2, "                 #=====o============o===========#" & vbCrLf)
        ProgressBar1.Value = 85
        PrintLine(2, "                       §é Cao Sau B×nh Sai")
        PrintLine(2, "                      *=======ooOoo=======*")
        PrintLine(2, "                #=====o==========o===============#")
        PrintLine(2, "                | STT | Tªn §iÓm |    SSTP (mm)  |")
        PrintLine(2, "                |=====o==========o===============|")
        For i = 0 To nxd - 1
            Dim Vct As String
            ' The standard error of unknown point i is mo·√Q(i,i). The leading padding comes from
            ' the length of the value's integer part, so the decimals line up.
            Vct = "                | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "| " & diem(i).Ten & Space(8 - Len(diem(i).Ten)) & " |" & Space(8 - Len(Str(CDbl(VB6.Format(Fix(mo * System.Math.Sqrt(R(i + ir(i)))), "0.0"))))) & VB6.Format(mo * System.Math.Sqrt(R(i + ir(i))), "0.00") & "     |"
            PrintLine(2, Vct)
        Next i
        PrintLine(2, "                #=====o==========o===============#" & vbCrLf)
        ProgressBar1.Value = 90
        PrintLine(2, "                        TrÞ §o Sau B×nh Sai")
        PrintLine(2, "                        -------*****-------")
        PrintLine(2, "                #=====o=================o==========#")
        PrintLine(2, "                | STT |  Sau -- Tr­íc   | mhi'(mm) |")
        PrintLine(2, "                |=====o=================o==========|")
        For i = 0 To ndo - 1
            Dim Vct As String
            ' Each line's standard error is mo·√P(i), printed after its back and front point
            ' names; the front name is right-aligned.
            Vct = "                | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "|" & trido(i).ds & Space(8 - Len(trido(i).ds)) & "-" & Space(8 - Len(RTrim(trido(i).dt))) & RTrim(trido(i).dt) & "| " & Space(5 - Len(Str(Fix(mo * System.Math.Sqrt(P(i)))))) & VB6.Format(mo * System.Math.Sqrt(P(i)), "0.0") & "   |"
            PrintLine(2, Vct)
        Next i
        PrintLine(2, "                #=====o=================o==========#" & vbCrLf)
        ProgressBar1.Value = 95
        PrintLine(2, "                       §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, "                      ---------*****---------")
        PrintLine(2, "        SSTP  träng  sè  ®¬n  vÞ  : mo = " & VB6.Format(mo, "0.00") & vbCrLf)
        ' The weakest point and the weakest line are the ones at imaxH and imaxhij, found in
        ' TinhToanMaTran.
        PrintLine(2, "        SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).Ten) & ") = " & VB6.Format(mo * System.Math.Sqrt(maxH), "0.00") & "(mm)." & vbCrLf)
        PrintLine(2, "        SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & VB6.Format(mo * System.Math.Sqrt(maxhij), "0.00") & " (mm)." & vbCrLf)
        PrintLine(2, "       -----------------------------------------------------" & vbCrLf)
        ' Str of a one-digit day has length 2 because of the leading space, so a "0" is added. For
        ' example, day 5 is printed as 05. The month is handled the same way.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then ngay = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then ngay = ""
        If Len(Str(Month(Today))) = 2 Then thang = "0"
        If Len(Str(Month(Today))) = 3 Then thang = ""
        PrintLine(2, "                               Ngµy " & ngay & DateAndTime.Day(Today) & " Th¸ng " & thang & Month(Today) & " N¨m " & Year(Today) & vbCrLf)
        PrintLine(2, "        Ng­êi thiÕt kÕ l­íi :........................" & vbCrLf)
        ' The report footer carries the running application's major and minor version.
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
    End Sub
    ''' <summary>
    ''' Writes the same results as hand-written RTF, so Word or a RichTextBox can open the .doc
    ''' file. Any error closes file 3 and sets Coloi.
    ''' </summary>
    Private Sub VietKetQuaRaTepWord()
        On Error GoTo L0
        Dim ngay As String = "" : Dim thang As String = "" : Dim nam As String = ""
        FileOpen(3, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCPT.doc", OpenMode.Output)
        ' The RTF header declares two fonts, page size and margins in twips, and a footer with a
        ' PAGE field for the page number.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }{\f0\fs28 thµnh qu¶ ­íc tÝnh l­íi ®é cao phô thuéc")
        Print(3, "\par")
        PrintLine(3, "\par }{\b\i\f1\fs28 Tªn c«ng tr×nh:" & txttenluoi.Text)
        Print(3, "\par")
        Print(3, "\par }{\b\f1\fs28 I. }{\b\f1\fs28 C¸c chØ tiªu cña l­íi")
        Print(3, "\par")
        PrintLine(3, "\par }{\f1\fs28   + Tæng sè ®iÓm     : " & CStr(nd))
        PrintLine(3, "\par   + Sè ®iÓm ®Þnh vÞ  : " & CStr(ng))
        PrintLine(3, "\par   + Sè ®iÓm míi lËp : " & CStr(nxd))
        PrintLine(3, "\par   + Sè l­îng trÞ ®o   : " & CStr(ndo))
        Print(3, "\par")
        Print(3, "\par }{\b\f0\fs28 II. }{\b\f1\fs28 Sè liÖu khëi tÝnh")
        Print(3, "\par}")
        ' Each \trowd block defines one table row. The \cellx values are the right edges of the
        ' cells in twips.
        Print(3, "\par \trowd\trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \ Tªn ®iÓm \cell \ Ghi chó \cell \row ")
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        For i = nxd To nd - 1
            If i = nxd Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, VB6.Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).Ten & "\cell \pard\qr\intbl    \cell ")
        Next i
        Print(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f1\fs28 KÕt qu¶ ®é cao b×nh sai")
        PrintLine(3, "\par ")
        Print(3, "\par }\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \pard\qc\intbl Tªn ®iÓm \cell\pard\qc\intbl SSTP(mm) \cell \pard\intbl\row ")
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        For i = 0 To nxd - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            Print(3, VB6.Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).Ten & "\cell \pard \qc\intbl ")
            ' cboDCX sets the decimal places: "0.000 m" gives whole mm, "0.0000 m" one decimal and
            ' "0.00000 m" two decimals. Any other text writes no value into the cell.
            If cboDCX.Text = "0.000 m" Then PrintLine(3, VB6.Format(mo * System.Math.Sqrt(R(i + ir(i))), "0") & " \cell ")
            If cboDCX.Text = "0.0000 m" Then PrintLine(3, VB6.Format(mo * System.Math.Sqrt(R(i + ir(i))), "0.0") & " \cell ")
            If cboDCX.Text = "0.00000 m" Then PrintLine(3, VB6.Format(mo * System.Math.Sqrt(R(i + ir(i))), "0.00") & " \cell ")
        Next i
        Print(3, "\pard \intbl \row \pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f1\fs28 TrÞ ®o vµ c¸c ®¹i l­îng b×nh sai")
        PrintLine(3, "\par ")
        PrintLine(3, "\par }\trowd\trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
        PrintLine(3, "\pard\qc\intbl {\f1\fs28 STT \cell \pard\qc\intbl §iÓm sau \cell \pard\qc\intbl §iÓm tr­íc \cell ")
        PrintLine(3, "\pard\qc\intbl mhi \cell \pard\intbl \row ")
        PrintLine(3, "\trowd \trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx900")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx2550")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4200")
        PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5600")
        For i = 0 To ndo - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl ")
            If cboDCX.Text = "0.000 m" Then PrintLine(3, VB6.Format(mo * System.Math.Sqrt(P(i)), "##0") & " \cell ")
            If cboDCX.Text = "0.0000 m" Then PrintLine(3, VB6.Format(mo * System.Math.Sqrt(P(i)), "##0.0") & " \cell ")
            If cboDCX.Text = "0.00000 m" Then PrintLine(3, VB6.Format(mo * System.Math.Sqrt(P(i)), "##0.00") & " \cell ")
        Next i
        PrintLine(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f1\fs28 KÕt qu¶ ®¸nh gi¸ ®é chÝnh x¸c ")
        PrintLine(3, "\par }")
        ' The unit printed after mo follows the weighting option: mm per km for line lengths, mm
        ' per station for station counts.
        If optBStheotuyen.Checked = True Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Km")
        If optBStheotram.Checked = True Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Tr¹m")
        PrintLine(3, "\par      - SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).Ten) & ") = " & VB6.Format(mo * System.Math.Sqrt(maxH), "0.00") & "(mm).")
        PrintLine(3, "\par      - SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & VB6.Format(mo * System.Math.Sqrt(maxhij), "0.00") & " (mm).")
        PrintLine(3, "\par       -----------------------------------------------------")
        If Len(Str(DateAndTime.Day(Today))) = 2 Then ngay = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then ngay = ""
        If Len(Str(Month(Today))) = 2 Then thang = "0"
        If Len(Str(Month(Today))) = 3 Then thang = ""
        PrintLine(3, "\par                               Ngµy " & ngay & DateAndTime.Day(Today) & " Th¸ng " & thang & Month(Today) & " N¨m " & Year(Today))
        PrintLine(3, "\par        Ng­êi thiÕt kÕ l­íi:........................")
        PrintLine(3, "\par        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        PrintLine(3, "\par }}")
        FileClose(3)
        Exit Sub
' File 3 is closed here too, so a failed write does not leave the file number open.
L0:     Coloi = True
        FileClose(3)
        MsgBox("Có lỗi ghi tệp kết quả.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    ''' <summary>
    ''' The order matters here. DocTriDo sets the counts that size the arrays, TinhToanMaTran needs
    ''' ir filled, and mo needs maxH and maxhij before the reports are written. Coloi is set by
    ''' DocTriDo, TinhToanMaTran and the two report writers.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Resumes past every error. The step routines therefore report their own failures through
        ' Coloi, which is checked after each of them.
        On Error Resume Next
        Coloi = False
        ProgressBar1.Visible = True
        DocTriDo()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 10
        'UPGRADE_WARNING: Lower bound of array a was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
        ReDim a(nxd)
        'UPGRADE_WARNING: Lower bound of array R was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
        ReDim R(nxd * (nxd + 1) / 2 + nxd)
        'UPGRADE_WARNING: Lower bound of array P was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
        ReDim P(ndo)
        'UPGRADE_WARNING: Lower bound of array V was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
        ReDim V(ndo)
        'UPGRADE_WARNING: Lower bound of array X was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
        ReDim X(nxd)
        'UPGRADE_WARNING: Lower bound of array ir was changed from 1 to 0. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-E96F-4C65-819C-801D83221221"'
        ReDim ir(nxd * (nxd + 1) / 2)
        ' ir(i) = i(i+1)/2 is the start of row i in the packed triangle. For nxd = 3 it gives 0,
        ' 1, 3, 6, so element (2,1) is at ir(2)+1 = 4. i(i+1) is always even, so the division is
        ' exact.
        For i = 0 To nxd
            ir(i) = i * (i + 1) / 2
        Next i
        ' ReDim has just zeroed R, which the accumulation in TinhToanMaTran relies on.
        ProgressBar1.Value = 20
        TinhToanMaTran()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        ' mo comes from the entered value in one of three ways. It is taken directly, or scaled so
        ' that the weakest point or the weakest line reaches that value. Example: a target of 10
        ' mm with maxH = 4 gives mo = 5, and the weakest point then reports 5·√4 = 10.
        If optmo.Checked = True Then mo = Val(txtmo.Text)
        If optmHi.Checked = True Then mo = Val(txtmo.Text) / System.Math.Sqrt(maxH)
        If optmhij.Checked = True Then mo = Val(txtmo.Text) / System.Math.Sqrt(maxhij)
        ' Both reports are written before Coloi is checked again, so a text-report failure still
        ' lets the RTF report run.
        VietKetQuaRaTep()
        VietKetQuaRaTepWord()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        Dim Ans As MsgBoxResult
        Ans = MsgBox("Đã ước tính xong: Bạn có muốn xem kết quả không?", vbYesNo + vbInformation, "Thông báo")
        If Ans = MsgBoxResult.Yes Then
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
            frmFormatFile.ShowDialog()
            ' frmFormatFile sets FormatFile. "Text" loads the plain report, and any other choice
            ' loads the RTF one.
            If FormatFile = "Text" Then
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCPT.kq"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            Else
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCPT.doc"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            End If
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            ' Minimising this form makes the Resize handler maximise the document window that now
            ' shows the report.
            Me.WindowState = FormWindowState.Minimized
            Dim Ans2 As MsgBoxResult
            Ans2 = MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", vbYesNo + vbInformation, "Thông báo")
            ' The path is wrapped in quotes so that a space in the My Documents path reaches Word
            ' as one argument.
            If Ans2 = MsgBoxResult.Yes Then Process.Start("winword.exe", Chr(34) & Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCPT.doc" & Chr(34))
        Else
            Exit Sub
        End If
    End Sub
    Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub
    Public Sub mnudocsolieututep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudocsolieututep.Click
        On Error GoTo L0
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu ước tính lưới độ cao "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            'UPGRADE_WARNING: Couldn't resolve default property of object .ShowOpen. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
            dong = LineInput(1)
            txttenluoi.Text = dong
            ' These counts only size the grids. Soluong counts the rows again before each run.
            Input(1, ng) : Input(1, ndo)
            ' The one extra row stays blank, and it is where Soluong stops counting.
            If ng > 0 Then Bang1.RowCount = ng + 1
            If ndo > 0 Then Bang2.RowCount = ndo + 1
            'Đọc toạ độ gốc
            For i = 1 To ng
                dong = LineInput(1)
                Bang1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang1.Rows(i - 1).Cells(0).Value = Trim(dong)
            Next i
            'Đọc trị đo
            For i = 1 To ndo
                dong = LineInput(1)
                ' TachXau fills MangXau, and its first three entries become the line's cells.
                TachXau(dong)
                Bang2.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang2.Rows(i - 1).Cells(0).Value = MangXau(0)
                Bang2.Rows(i - 1).Cells(1).Value = MangXau(1)
                Bang2.Rows(i - 1).Cells(2).Value = MangXau(2)
            Next i
            FileClose(1)
        End If
        Exit Sub
' Any read error closes file 1 and reports a bad format, leaving the rows already read in the
' grids.
L0:     FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    ''' <summary>
    ''' Saves the grids in the format the load handler reads. Every error is resumed, and one
    ''' message is shown at the end if any occurred.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error Resume Next
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            'UPGRADE_WARNING: Couldn't resolve default property of object .ShowSave. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            .ShowDialog()
        End With
        ' Soluong sets ng and ndo from the filled rows, so blank trailing rows are not saved.
        Call Soluong()
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        Dim tenLuoiGhi As String : tenLuoiGhi = txttenluoi.Text
        PrintLine(1, tenLuoiGhi)
        PrintLine(1, CStr(ng) & " " & CStr(ndo))
        For i = 1 To ng
            PrintLine(1, Bang1.Rows(i - 1).Cells(0).Value.ToString())
        Next i
        For i = 1 To ndo
            ' PrintLine with several arguments writes the three cells as separate print-zone
            ' fields on one line.
            PrintLine(1, Bang2.Rows(i - 1).Cells(0).Value.ToString(), Bang2.Rows(i - 1).Cells(1).Value, Bang2.Rows(i - 1).Cells(2).Value.ToString())
        Next i
        FileClose(1)
        ' An empty file name means the dialog was cancelled, so no error message is shown in that
        ' case.
        If Err.Number <> 0 And DlgCommonDialogSave.FileName <> "" Then
            MsgBox("Không ghi được tệp số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
        End If
    End Sub
    ''' <summary>
    ''' Opens help.chm from the application folder in the HTML Help viewer. The path is quoted so
    ''' that spaces survive.
    ''' </summary>
    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim TD As String = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", Chr(34) & TD & Chr(34))
    End Sub
    ''' <summary>
    ''' Clears the network name and both grids for a new network.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        txttenluoi.Text = ""
        Bang1.Clear()
        Bang2.Clear()
    End Sub
    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Fires when either weighting option changes. The column header follows whichever option is
    ''' now checked.
    ''' </summary>
    Private Sub optBStheotuyen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBStheotuyen.CheckedChanged
        If optBStheotram.Checked = True Then
            Bang2.Columns(2).HeaderCell.Value = "n(trạm)"
        Else
            Bang2.Columns(2).HeaderCell.Value = " S (km)"
        End If
    End Sub
    ''' <summary>
    ''' The label shows which quantity txtmo holds, and Command1_Click uses that same option to
    ''' derive mo.
    ''' </summary>
    Private Sub optmhij_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optmhij.CheckedChanged
        labQFF.Text = "mhij(y)="
    End Sub
    Private Sub optmHi_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optmHi.CheckedChanged
        If optmHi.Checked = True Then labQFF.Text = "mH(y)="
    End Sub
    Private Sub optmo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optmo.CheckedChanged
        ' mo is also set here, but Command1_Click recalculates it from the checked option before
        ' every run.
        If optmo.Checked = True Then labQFF.Text = "mo=" : mo = Val(txtmo.Text)
    End Sub
    Private Sub txtmo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmo.KeyPress
        Dim keyascii As Short = CShort(Asc(eventArgs.KeyChar))
        Dim ChuoiCam As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        ' Characters in ChuoiCam are rejected: punctuation and Latin letters. Digits, the point,
        ' the minus sign and control keys such as Backspace pass through.
        If InStr(1, ChuoiCam, Chr(keyascii)) > 0 Then
            keyascii = 0 : MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", vbOKOnly + vbInformation, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(keyascii)
        If keyascii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' 64 characters is the length at which the centred title in the text report still has at
        ' least one leading space.
        If Len(txttenluoi.Text) > 64 Then MsgBox("Tên lưới quá dài")
    End Sub
End Class
