Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmBsTHQTL
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Finds the indices of a height difference's two end points by name, ds into i1 and dt into
	''' i2. A name that is not found leaves the earlier index in place.
	''' </summary>
	Private Sub st(ByRef Diemsau As String, ByRef Diemtruoc As String)
		On Error Resume Next
		For k = 0 To nd - 1
			If diem(k).ten = Diemsau Then
				i1 = k
				Exit For
			End If
		Next k
		For k = 0 To nd - 1
			If diem(k).ten = Diemtruoc Then
				i2 = k
				Exit For
			End If
		Next k
	End Sub
	
	Private Sub TinhDoCaoGanDung()
		On Error Resume Next
		
		Dim Tcu As Integer
		T = 0
		Do 
			Tcu = T
			For i = 0 To ndo - 1
				Call st(trido(i).ds, trido(i).dt)
				' Only an observation with exactly one end of known height (ma = 1) sets a new
				' height. For example, H(ds) = 10.000 and hi = 1.250 give H(dt) = 11.250. Passes
				' repeat until T reaches nxd or a pass sets no new height.
				If diem(i1).ma + diem(i2).ma = 1 Then
					If diem(i1).ma = 1 Then
						diem(i2).H = diem(i1).H + trido(i).hi
						diem(i2).ma = 1
						T = T + 1
					Else
						diem(i1).H = diem(i2).H - trido(i).hi
						diem(i1).ma = 1
						T = T + 1
					End If
				End If
			Next i
		Loop Until T = nxd Or T = Tcu
		If T < nxd Then
			Coloi = True
			MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
		End If
		
	End Sub
	
	Private Sub LPTC()
		For ii = 0 To nxd - 1
			For jj = ii To nxd
				' Adds one observation with weight 1/sn into the packed upper triangle, where
				' element (ii, jj) sits at ii + ir(jj). Column nxd is the right-hand side.
				' trido(i) is the caller's current observation.
				R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) / trido(i).sn
			Next jj
		Next ii
	End Sub
	
	Private Sub SSTP_hi()
		On Error Resume Next
		
		For i = 0 To ndo - 1
			For j = 0 To nxd
				a(j) = 0
			Next j
			Call st(trido(i).ds, trido(i).dt)
			' Only the first nxd points are unknowns. Points at nxd or above have fixed heights
			' and get no coefficient.
			If i1 < nxd Then a(i1) = -1
			If i2 < nxd Then a(i2) = 1
			P(i) = 0
			For j = 0 To nxd - 1
				s = 0
				For k = 0 To nxd - 1
					' Only the upper triangle is stored, so the smaller index goes first. P(i)
					' becomes a^T Q a, the cofactor of the adjusted height difference.
					If j < k Then
						s = s + a(k) * R(j + ir(k))
					Else
						s = s + a(k) * R(k + ir(j))
					End If
				Next k
				P(i) = P(i) + s * a(j)
			Next j
		Next i
		
	End Sub
	
	Private Sub TinhToanMaTran()
		' Nghiem bang thuat toan Choleski
		
		On Error GoTo LoiTinhToan
		
		For i = 0 To ndo - 1
			For j = 0 To nxd
				a(j) = 0
			Next j
			Call st(trido(i).ds, trido(i).dt)
			If i1 < nxd Then a(i1) = -1
			If i2 < nxd Then a(i2) = 1
			' The misclosure is in millimetres, so X and V are in millimetres too.
			a(nxd) = (diem(i2).H - diem(i1).H - trido(i).hi) * 1000
			Call LPTC()
		Next i
		ProgressBar1.Value = 30
        '.....................phan tach ma tran
        For i = 0 To nxd
            For j = i - 1 To 0 Step -1
                R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
            Next j
            ' Column nxd is the right-hand side, not a pivot, so its corner value is reduced but
            ' not square-rooted.
            If i < nxd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
            For j = i + 1 To nxd
                For k = 0 To i - 1
                    R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                Next k
                R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
            Next j
        Next i
        '......................ket thuc phan tach
        ProgressBar1.Value = 40
        ' ..................nghich dao ma tran
        For i = nxd - 1 To 0 Step -1
            ' Back substitution on the negated reduced right-hand side gives corrections X that
            ' cancel the misclosures.
            s = -R(ir(nxd) + i)
            m = nxd - 1
            n = nxd - 1
            Do While n - i > 0
                s = s - R(ir(n) + i) * X(m)
                n = n - 1
                m = m - 1
            Loop
            X(i) = s / R(ir(i) + i)
        Next i
        '.................... ket thuc nghich dao
        ProgressBar1.Value = 50
        '.....................nghiem he ptc
        For i = nxd - 1 To 0 Step -1
            For j = i To nxd - 1
                a(j) = 0
            Next j
            ' The inverse replaces the factor from the last row up. Row i reads rows below it that
            ' already hold the inverse.
            For j = nxd - 1 To i Step -1
                If j = i Then
                    a(j) = 1 / R(ir(i) + i) ^ 2
                    For k = i + 1 To nxd - 1
                        a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
                    Next k
                Else
                    For k = i + 1 To nxd - 1
                        If k < j Then
                            a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                        Else
                            a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                        End If
                    Next k
                End If
            Next j
            For j = nxd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next j
        Next i
        '..................ket thuc nghiem he ptc
        ProgressBar1.Value = 60
        '................... sua do cao tam thoi
        For i = 0 To nxd - 1
            ' X is in millimetres, but heights are in metres.
            diem(i).H = diem(i).H + X(i) / 1000
        Next i
        '..................ket thuc sua do cao tam thoi
        ProgressBar1.Value = 65
        '............tinh sai so trung binh co trong so
        For i = 0 To ndo - 1
            Call st(trido(i).ds, trido(i).dt)
            V(i) = (diem(i2).H - diem(i1).H - trido(i).hi) * 1000
        Next i
        ProgressBar1.Value = 70
        mo = 0
        For i = 0 To ndo - 1
            mo = mo + V(i) * V(i) / trido(i).sn
        Next i
        If ndo <= nxd Then
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
            Coloi = True
            Exit Sub
        End If
        If ndo <= nxd Then
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
            Coloi = True
            Exit Sub
        End If
        ' The redundancy is ndo - nxd. For example, a weighted sum of 12 with 10 observations and
        ' 7 unknowns gives mo = 2 mm.
        mo = Math.Sqrt(mo / (ndo - nxd))
        '................ket thuc tinh sai so trung binh
        '.......................gia tri dau vao SSTB haj/honthi cua hi bang?.....Tim gia tri max say so haj/honthi xac dinh max thi xet tai diem do nay
        maxH = 0
        ' The largest diagonal of the inverse marks the least well determined height.
        For i = 0 To nxd - 1
            If R(i + ir(i)) > maxH Then
                maxH = R(i + ir(i))
                imaxH = i
            End If
        Next i
        ' This must run after the inversion, because it reads the inverse from R.
        Call SSTP_hi()
        maxhij = 0
        For i = 0 To ndo - 1
            If P(i) > maxhij Then
                maxhij = P(i)
                imaxhij = i
            End If
        Next i
        ProgressBar1.Value = 80
        Exit Sub

LoiTinhToan:
'................Neu co loi tu ham nghich dao hoac Tim ma tran thi mat 
        Coloi = True
        MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
	
End Class
