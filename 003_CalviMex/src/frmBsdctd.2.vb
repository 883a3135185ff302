' Adjusts a levelling network by least squares. Each measured height difference gives one
' coefficient row, a datum vector C is added, and the packed matrix R is factorised and inverted
' in place. The inverse then yields height corrections, residuals and the unit-weight error mo.
' Any runtime error, or too few redundant observations, sets Coloi.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmBsdctd
	Inherits System.Windows.Forms.Form
	Private Sub TinhToanMaTran()
		On Error GoTo LoiTinhToan
		For i = 0 To ndo - 1
			For j = 0 To nd
				a(j) = 0
			Next j
			st(trido(i).ds, trido(i).dt)
			' Indices of nd or more get no column; the last entry is the misclosure in mm, e.g.
			' heights 10.000 and 10.500 with hi 0.498 give 2.
			If i1 < nd Then a(i1) = -1
			If i2 < nd Then a(i2) = 1
			a(nd) = (diem(i2).H - diem(i1).H - trido(i).hi) * 1000
			LPTC()
		Next 
		For i = 0 To nd - 1
			If i < nxd Then
				C(i) = 0
			Else
				C(i) = 1
			End If
		Next i
		' The upper triangle is stored packed, with element (i,j), i ≤ j, at R(ir(j)+i).
		For i = 0 To nd - 1
			For j = i To nd - 1
				R(ir(j) + i) = R(ir(j) + i) + C(i) * C(j)
			Next j
		Next i
		ProgressBar1.Value = 50
		' In-place Cholesky. Column nd is never divided, so it still holds the right-hand side for
		' the solve below.
		For i = 0 To nd
			For j = i - 1 To 0 Step -1
				R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
			Next j
			If i < nd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
			For j = i + 1 To nd - 1
				For k = 0 To i - 1
					R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
				Next k
				R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
			Next j
		Next i
		' Scratch a keeps the factor readable while each column of the inverse is formed.
		For i = nd - 1 To 0 Step -1
			For j = i To nd - 1
				a(j) = 0
			Next j
			For j = nd - 1 To i Step -1
				If j = i Then
					a(j) = 1 / R(ir(i) + i) ^ 2
					For k = i + 1 To nd - 1
						a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
					Next k
				Else
					For k = i + 1 To nd - 1
						If k >= j Then
							a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
						Else
							a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
						End If
					Next k
				End If
			Next j
			For j = nd - 1 To i Step -1
				R(ir(j) + i) = a(j)
			Next j
		Next i
		s = 0
		For i = 0 To nd - 1
			s = s + C(i)
		Next i
		' Takes 1/s² off every stored entry, where s is how many points have C = 1.
		For i = 0 To nd - 1
			For j = i To nd - 1
				R(i + ir(j)) = R(i + ir(j)) - 1 / (s * s)
			Next j
		Next i
		ProgressBar1.Value = 60
		For i = 0 To nd - 1
			X(i) = 0
			For j = 0 To nd - 1
				' Only the upper triangle is stored, so the indices swap when j < i.
				If j >= i Then
					X(i) = X(i) - R(i + ir(j)) * R(j + ir(nd))
				Else
					X(i) = X(i) - R(ir(i) + j) * R(j + ir(nd))
				End If
			Next j
			diem(i).H = diem(i).H + X(i) / 1000
		Next i
		ProgressBar1.Value = 65
		For i = 0 To ndo - 1
			st(trido(i).ds, trido(i).dt)
			V(i) = (diem(i2).H - diem(i1).H - trido(i).hi) * 1000
		Next i
		ProgressBar1.Value = 70
		mo = 0
		For i = 0 To ndo - 1
			mo = mo + V(i) * V(i) / trido(i).sn
		Next i
		' Redundancy is ndo - nd + 1, e.g. 3 observations and 4 unknowns give 0, so the code exits
		' before the root.
		If ndo + 1 <= nd Then
			MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
			Coloi = True
			Exit Sub
		End If
		mo = Math.Sqrt((mo) / (ndo - nd + 1))
		maxH = 0
		For i = 0 To nd - 1
			If R(i + ir(i)) > maxH Then
				maxH = R(i + ir(i))
				imaxH = i
			End If
		Next i
		SSTP_hi()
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
		MsgBox("Lỗi khi tính toán ma trận: " & Err.Description, MsgBoxStyle.Critical, "Thông báo")
		Coloi = True
	End Sub
End Class
