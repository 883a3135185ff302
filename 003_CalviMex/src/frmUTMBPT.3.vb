' Builds and solves the weighted least-squares normal equations for a plane survey network from
' measured angles, distances and azimuths, and collects the network's lines for drawing.
' Command1_Click reads the precisions and sizes the shared arrays, then TinhToanMaTran handles
' each observation in turn. tgp or dc turns point names into the shared indices it/ig/ip or Id/ic,
' hcg, hcc or hcpv fill the coefficient row a and weight Po, and ptc adds Po·aᵀa into the packed
' matrix R. R is then Cholesky-factored and inverted in place, so tuongho can read cofactors from
' it. The shared flag Coloi stops the run on a missing precision.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmUtmbpt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the row for the angle at ig from ig→it to ig→ip; unknowns exist only for points with
    ''' index below sdm, X at column 2k and Y at 2k+1. It writes goc(i) through the caller's shared
    ''' loop index i.
    ''' </summary>
    Private Sub hcg(ByRef it As Short, ByRef ig As Short, ByRef ip As Short)
        For j = 0 To nxd
            a(j) = 0
        Next j

        ' A zero or negative angle precision sets Coloi and leaves Po unchanged, so the caller
        ' must stop before ptc.
        If mb > 0 Then
            Po = 1 / (mb * mb)
        Else
            MsgBox("Bạn chưa nhập sai số đo góc", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Thông báo")
            Coloi = True : Exit Sub
        End If
        dxt = diem(it).X - diem(ig).X
        dyt = diem(it).Y - diem(ig).Y
        alfaT = alfa(dxt, dyt)

        dxp = diem(ip).X - diem(ig).X
        dyp = diem(ip).Y - diem(ig).Y
        alfaP = alfa(dxp, dyp)

        ' The right azimuth minus the left is wrapped into [0, 2π); for example 0.5 − 6.0 = −5.5
        ' becomes about 0.783 rad.
        goc(i).goc = alfaP - alfaT
        If goc(i).goc < 0 Then goc(i).goc = 2 * PI + goc(i).goc
        goc(i).alfaT = (PI / 2) - alfaT
        If goc(i).alfaT < 0 Then goc(i).alfaT = goc(i).alfaT + 2 * PI
        goc(i).alfaP = (PI / 2) - alfaP
        If goc(i).alfaP < 0 Then goc(i).alfaP = goc(i).alfaP + 2 * PI
        ' The angle in degrees is split by truncation, so 45.5125° gives 45°, 30′ and 45″.
        goc(i).goc = goc(i).goc * 180 / PI
        goc(i).doo = Fix(goc(i).goc)
        goc(i).pH = Fix((goc(i).goc - goc(i).doo) * 60)
        goc(i).gi = ((goc(i).goc - goc(i).doo) * 60 - goc(i).pH) * 60

        st = dxt * dxt + dyt * dyt
        sp = dxp * dxp + dyp * dyp

        Dim m5, m4, m2, m3 As Double
        ' Each derivative is ro·Δ/length²; with dxt = 0 and dyt = 100, st = 10000, so m5 = ro/100
        ' and m2 = 0.
        m5 = ro * dyt / st
        m4 = ro * dyp / sp
        m2 = -ro * dxt / st
        m3 = -ro * dxp / sp

        If it <sdm Then a(2 * it)=m5
        If it < sdm Then a(2 * it + 1) = m2
        ' The middle point takes the difference of the two direction derivatives because it is the
        ' origin of both directions.
        If ig < sdm Then a(2 * ig) = m4 - m5
        If ig < sdm Then a(2 * ig + 1) = m3 - m2
        If ip < sdm Then a(2 * ip) = -m4
        If ip < sdm Then a(2 * ip + 1) = -m3
    End Sub
    ''' <summary>
    ''' Builds the distance row from unit-vector components; the start point gets the negated pair.
    ''' It stores the computed length in canh(i).
    ''' </summary>
    Private Sub hcc(ByRef Id As Short, ByRef ic As Short)
        Xd = diem(Id).X
        Xc = diem(ic).X
        Yd = diem(Id).Y
        Yc = diem(ic).Y
        dx = Xc - Xd
        dy = Yc - Yd
        s = (dx * dx) + (dy * dy)
        s = Math.Sqrt(s)
        Dim m2, m3 As Double
        m2 = dx / s
        m3 = dy / s
        canh(i).s = s
        For j = 0 To nxd - 1
            a(j) = 0
        Next j
        If msa * msa + msb * msb = 0 Then
            MsgBox("Bạn chưa nhập sai số đo a, b của máy đo dài", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Thông báo")
            Coloi = True : Exit Sub
        End If
        ' With a = 2 and b = 2 ppm at s = 1000, the root form gives Po = √8 and then a weight of
        ' 1e6/8 = 125000. The linear form below gives 0.002 + 0.002 = 0.004 and a weight of 62500.
        ' If neither text matches, Po keeps its previous value.
        If CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" And (msa * msa + msb * msb <> 0) Then Po = Math.Sqrt(msa * msa + msb * msb * s * s / 1000000) : Po = 1000000 / (Po * Po)
        If CboSSCanh.Text = "mD=+/-(a+b.ppm)" And (msa * msa + msb * msb <> 0) Then Po = (msa / 1000 + msb * s / 1000000) : Po = 1 / (Po * Po)
        If Id < sdm Then a(2 * Id) = -m2
        If Id < sdm Then a(2 * Id + 1) = -m3
        If ic < sdm Then a(2 * ic) = m2
        If ic < sdm Then a(2 * ic + 1) = m3
    End Sub
    ''' <summary>
    ''' Builds the azimuth row; s here stays the squared length, which is what the ro·Δ/s²
    ''' derivatives need.
    ''' </summary>
    Private Sub hcpv(ByRef Id As Short, ByRef ic As Short)
        For j = 0 To nxd - 1
            a(j) = 0
        Next j
        If ma > 0 Then
            Po = 1 / (ma * ma)
        Else
            MsgBox("Bạn chưa nhập sai số đo phương vị", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Cảnh báo")
            Coloi = True : Exit Sub
        End If
        Xd = diem(Id).X
        Xc = diem(ic).X
        Yd = diem(Id).Y
        Yc = diem(ic).Y
        dx = Xc - Xd
        dy = Yc - Yd
        alfa(dx, dy)
        al = 180 * al / PI
        s = dx * dx + dy * dy

        Dim m4, m5 As Double
        m4 = ro * dy / s
        m5 = -ro * dx / s
        If Id < sdm Then a(2 * Id) = m4
        If Id < sdm Then a(2 * Id + 1) = m5
        If ic < sdm Then a(2 * ic) = -m4
        If ic < sdm Then a(2 * ic + 1) = -m5
    End Sub
    ''' <summary>
    ''' Uses R after TinhToanMaTran has turned it into the inverse. It computes fs = aᵀQa for the
    ''' distance row and Fa for the azimuth row between the two points, and adds the length to stb.
    ''' </summary>
    Private Sub tuongho(ByRef Id As Short, ByRef ic As Short)
        Xd = diem(Id).X
        Xc = diem(ic).X
        Yd = diem(Id).Y
        Yc = diem(ic).Y
        dx = Xc - Xd
        dy = Yc - Yd
        s = dx * dx + dy * dy
        s = Math.Sqrt(s) : stb += s
        Dim m2, m3 As Double
        m2 = dx / s
        m3 = dy / s
        For j = 0 To nxd - 1 : a(j) = 0 : Next j
        If Id < sdm Then a(2 * Id) = -m2
        If Id < sdm Then a(2 * Id + 1) = -m3
        If ic < sdm Then a(2 * ic) = m2
        If ic < sdm Then a(2 * ic + 1) = m3
        fs = 0
        For j = 0 To nxd - 1
            For k = 0 To nxd - 1
                If j >= k Then
                    ' R is packed lower-triangular, so element (row, col) with row ≥ col sits at
                    ' ir(row)+col; the branch swaps the indices to read the symmetric half.
                    fs += a(j) * a(k) * R(k + ir(j))
                Else
                    fs += a(j) * a(k) * R(j + ir(k))
                End If
            Next k
        Next j

        For j = 0 To nxd - 1 : a(j) = 0 : Next j

        al = alfa(dx, dy)
        al = 180 * al / PI
        ' Degrees, minutes and seconds of the azimuth are taken by truncation, as in hcg.
        de = Fix(al)
        mi = Fix((al - de) * 60)
        se = ((al - de) * 60 - mi) * 60
        s = dx * dx + dy * dy
        Dim m4, m5 As Double
        m4 = ro * dy / s
        m5 = -ro * dx / s
        For j = 0 To nxd - 1 : a(j) = 0 : Next j
        If Id < sdm Then a(2 * Id) = m4
        If Id < sdm Then a(2 * Id + 1) = m5
        If ic < sdm Then a(2 * ic) = -m4
        If ic < sdm Then a(2 * ic + 1) = -m5

        Fa = 0
        For j = 0 To nxd - 1
            For k = 0 To nxd - 1
                If j >= k Then
                    Fa += a(j) * a(k) * R(k + ir(j))
                Else
                    Fa += a(j) * a(k) * R(j + ir(k))
                End If
            Next k
        Next j
    End Sub
    ''' <summary>
    ''' Collects the lines to draw as point-index pairs in dohinh(1..ndohinh); slot 0 stays unused.
    ''' Every measured distance is added, and for each angle the two sides ig–it and ig–ip are added
    ''' unless already listed in either direction.
    ''' </summary>
    Private Sub DoHinhLuoi()
        On Error Resume Next
        ReDim dohinh(0)
        ndohinh = 0
        If ncanh <> 0 Then
            For jj = 0 To ncanh - 1
                dc(canh(jj).dd, canh(jj).dc)
                ndohinh += 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = Id
                dohinh(ndohinh).dc = ic
            Next jj
        End If
        For ii = 0 To ngoc - 1
            Call tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)
            ' The first angle's sides are added here when the list is still empty. The check below
            ' then finds them and adds nothing more.
            If ndohinh = 0 Then
                ndohinh += 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = ig
                dohinh(ndohinh).dc = it

                ndohinh += 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = ig
                dohinh(ndohinh).dc = ip


            End If
            If ndohinh <> 0 Then
                Dim x As Short
                x = 0
                For j = 1 To ndohinh
                    ' VB evaluates And before Or, so this tests the pair in either direction.
                    If ig = dohinh(j).dd And it = dohinh(j).dc Or ig = dohinh(j).dc And it = dohinh(j).dd Then x = 1 : Exit For
                Next j
                If x = 0 Then
                    ndohinh += 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = it
                End If
                x = 0
                For j = 1 To ndohinh
                    If ig = dohinh(j).dd And ip = dohinh(j).dc Or ig = dohinh(j).dc And ip = dohinh(j).dd Then x = 1 : Exit For
                Next j

                If x = 0 Then
                    ndohinh += 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = ip
                End If
            End If
        Next ii
        For i = 1 To ndohinh
            ' ma = 1 marks a line whose two ends both have index ≥ sdm, meaning neither carries
            ' unknowns.
            If dohinh(i).dd >= sdm And dohinh(i).dc >= sdm Then
                dohinh(i).ma = 1
            Else : dohinh(i).ma = 0
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Accumulates the normal matrix: for each pair ii ≤ jj it adds Po·a(ii)·a(jj) at packed row
    ''' jj, column ii. Calls therefore add up across observations.
    ''' </summary>
    Private Sub ptc()
        For ii = 0 To nxd - 1
            For jj = ii To nxd - 1
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) * Po
            Next jj
        Next ii

    End Sub
    ''' <summary>
    ''' Fills R from all observations, then factors R = LLᵀ in place. It then overwrites L column by
    ''' column, from the last column back, with the inverse Q.
    ''' </summary>
    Private Sub TinhToanMaTran()
        On Error Resume Next
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                Call tgp(goc(i).dt, goc(i).dg, goc(i).dp)
                ' hcg and hcc index goc and canh with this same shared i, so the loop variable
                ' must be the field i.
                Call hcg(it, ig, ip)
                If Coloi = True Then Exit Sub
                Call ptc()

            Next i

        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                Call dc(canh(i).dd, canh(i).dc)
                Call hcc(Id, ic)
                If Coloi = True Then Exit Sub
                Call ptc()
            Next i

        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                Call dc(pvi(i).dd, pvi(i).dc)
                Call hcpv(Id, ic)
                If Coloi = True Then Exit Sub
                Call ptc()
            Next i

        End If

        ProgressBar1.Value = 35

        'Calculating R matrix

        For i = 0 To nxd - 1
            For j = i - 1 To 0 Step -1
                ' Cholesky diagonal: l_ii = √(n_ii − Σ l_ij²) over earlier columns; entries below
                ' are (n_ji − Σ l_ik·l_jk)/l_ii.
                R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
            Next j
            If i < nxd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
            For j = i + 1 To nxd - 1

                For k = 0 To i - 1
                    R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                Next k
                R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
            Next j

        Next i

        ProgressBar1.Value = 45
        'calculating matrix parameters Q
        For i = nxd - 1 To 0 Step -1
            For j = i To nxd - 1
                a(j) = 0
            Next j
            For j = nxd - 1 To i Step -1

                If j = i Then
                    ' Diagonal: q_ii = 1/l_ii² − Σ_{k>i} l_ki·q_ki/l_ii. The q_ki values come from
                    ' a, which was filled just before since j counts down.
                    a(j) = 1 / (R(ir(i) + i) ^ 2)
                    For k = i + 1 To nxd - 1
                        a(j) = a(j) - (R(ir(k) + i) * a(k)) / R(ir(i) + i)
                    Next k
                Else
                    For k = i + 1 To nxd - 1
                        ' Earlier Q entries live in the packed lower half, so the indices are
                        ' ordered row ≥ col before reading.
                        If k >= j Then
                            a(j) = a(j) - (R(ir(k) + i) * R(ir(k) + j)) / R(ir(i) + i)
                        Else
                            a(j) = a(j) - (R(ir(k) + i) * R(ir(j) + k)) / R(ir(i) + i)
                        End If

                    Next k
                End If
            Next j
            ' Column i of L is no longer needed once its Q column is known, so the results
            ' overwrite it.
            For j = nxd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next j
        Next i

    End Sub
    ''' <summary>
    ''' Linear searches over the point names. The last match wins, and a name with no match leaves
    ''' the shared index at its previous value.
    ''' </summary>
    Private Sub tgp(ByRef Diemtrai As String, ByRef Diemgiua As String, ByRef Diemphai As String)
        For k = 0 To nd - 1
            If diem(k).Ten = Diemtrai Then it = k
        Next k

        For k = 0 To nd - 1
            If diem(k).Ten = Diemgiua Then ig = k
        Next k
        For k = 0 To nd - 1
            If diem(k).Ten = Diemphai Then ip = k
        Next k

    End Sub

    Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
        For k = 0 To nd - 1
            If diem(k).Ten = Diemdau Then Id = k
        Next k
        For k = 0 To nd - 1
            If diem(k).Ten = Diemcuoi Then ic = k
        Next k
    End Sub
    Private Sub CmbSSCanh_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CboSSCanh.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves focus to Command1.
        If KeyAscii = 13 Then Command1.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        Coloi = False
        Tenluoi = txttenluoi.Text
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)
        Call Soluong()
        ' The unknowns are two coordinates per point with index below sdm, so nxd = 2·sdm.
        m = ngoc + ncanh+npvi
        nxd = 2 * sdm
        ngc = ngoc + ncanh
        ReDim diem(nd)
        ReDim goc(ngoc)
        ReDim canh(ncanh)
        ReDim pvi(npvi + 2)
        ReDim a(nxd)
        ' Packed storage needs nxd(nxd+1)/2 cells; ir(row) = row(row+1)/2 is the offset where each
        ' row starts.
        ReDim R(nxd * (nxd + 1) / 2 + nxd)
        ReDim ir(nxd * (nxd + 1) / 2)

        For i = 0 To nxd
            ir(i) = i * (i + 1) / 2
        Next i

        ''lưới UTM&BPT:
        ReDim Major(sdm), Minor(sdm), MajorAngle(sdm)
        Call DocTriDo()
        Call KiemtraTendiem()
        If Coloi = True Then Exit Sub
        ProgressBar1.Value = 10
        If ngoc = 0 And ncanh = 0 And npvi = 0 Then MsgBox("Bạn chưa nhập số liệu ", MsgBoxStyle.Critical, "Thông báo") : ProgressBar1.Visible = False : Exit Sub

        ' Angle and azimuth observations without any distances are refused before computing.
        If ngoc <> 0 And ncanh = 0 And npvi <> 0 Then
            MsgBox("Không tính trường hợp lưới chỉ đo góc và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If

        Call TinhToanMaTran()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 60
        Call GhiKetQuaRaTep()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        ' The result is read from KQUTMBPT.KQ in the CalviMex folder under the user's Documents
        ' and shown in frmDocument.
        sFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQUTMBPT.KQ"
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Me.WindowState = FormWindowState.Minimized
        If MsgBox("Bạn có muốn xem đồ hình không?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo + MsgBoxStyle.OkOnly, "Thông báo") = MsgBoxResult.Yes Then Call XemDoHinh()

    End Sub
End Class
