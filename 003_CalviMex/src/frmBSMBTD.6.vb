' Builds and solves the least-squares adjustment of a plane survey network with angle, distance
' and azimuth observations, then derives accuracies from the result. TinhToanMaTran drives the
' process: it looks up point indices by name (tgp, dc), builds one coefficient row per observation
' into the shared array a, and folds it with weight Po into the packed normal matrix R (ptc).
' Hermet then adds datum constraints, R is Cholesky-factored and inverted in place, and the
' coordinates of diem are corrected. Residuals V give the unit-weight error mo, and tuongho reads
' the inverted R to propagate errors between two points.
Option Strict Off
Option Explicit On
Partial Friend Class frmBsmbtd
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills a with one azimuth observation row; i must be set by the caller's loop and id/ic by dc
    ''' beforehand.
    ''' </summary>
    Private Sub hcpv(ByRef id As Short, ByRef ic As Short)
        Dim b, e As Double
        On Error Resume Next
        For j = 0 To nxd
            a(j) = 0
        Next
        ' Weight is 1/ma²; when ma is zero or negative, Po keeps the value left by the previous
        ' observation.
        If ma > 0 Then
            Po = 1 / (ma * ma)
        End If
        ' Azimuth weights are stored after the first ngc entries of P, matching where
        ' TinhToanMaTran puts their residuals in V.
        P(i + ngc) = Po
        Xd = diem(id).X
        Xc = diem(ic).X
        Yd = diem(id).Y
        Yc = diem(ic).Y
        DX = Xc - Xd
        DY = Yc - Yd
        al = alfa(DX, DY)
        al = 180 * al / Pi
        s = DX * DX + DY * DY
        ' Azimuth derivatives scaled by ro, divided by the squared length; the start point gets
        ' (+b, +e) and the end point (-b, -e).
        b = ro * DY / s
        e = -ro * DX / s
        ' The free term sits at index 2*nd: computed azimuth minus observed, in degrees.
        a(2 * nd) = al - pvi(i).rad * 180 / Pi
        ' Wraps the difference into ±180; e.g. 359.5 computed and 0.5 observed give 359, which
        ' becomes -1 degree, then -3600 seconds below.
        If Math.Abs(a(2 * nd)) > 180 Then
            a(2 * nd) = a(2 * nd) - 360 * Math.Sign(a(2 * nd))
        End If
        a(2 * nd) = a(2 * nd) * 3600
        ' Unknowns are ordered X then Y per point, so point k owns columns 2k and 2k+1; an index
        ' of nd or more gets no columns.
        If id < nd Then
            a(2 * id) = b
            a(2 * id + 1) = e
        End If
        If ic < nd Then
            a(2 * ic) = -b
            a(2 * ic + 1) = -e
        End If
    End Sub
	''' <summary>
	''' Needs R to already hold the inverted matrix from TinhToanMaTran; it computes the quadratic
	''' form aᵀQa for the distance (fs) and for the azimuth (Fa) between points id and ic.
	''' </summary>
	Private Sub tuongho(ByRef id As Short, ByRef ic As Short)
		On Error Resume Next
		Xd = diem(id).X
		Xc = diem(ic).X
		Yd = diem(id).Y
		Yc = diem(ic).Y
		DX = Xc - Xd
		DY = Yc - Yd
		s = DX * DX + DY * DY
        s = Math.Sqrt(s)
        ' stb accumulates the computed lengths across calls and is never reset here.
        stb = stb + s
		Dim b, e As Double
		b = DX / s
		e = DY / s
		For j = 0 To nxd - 1
			a(j) = 0
		Next 
		If id < nd Then
			a(2 * id) = -b
			a(2 * id + 1) = -e
		End If
		If ic < nd Then
			a(2 * ic) = b
			a(2 * ic + 1) = e
		End If
		fs = 0
		For j = 0 To nxd - 1
			For k = 0 To nxd - 1
				' R stores only the upper triangle, column by column, so element (j,k) is read at
				' min(j,k) + ir(max(j,k)).
				If j < k Then
                    fs = fs + a(j) * a(k) * R(j + ir(k))
                Else
                    fs = fs + a(j) * a(k) * R(k + ir(j))
				End If
			Next 
        Next
        For j = 0 To nxd - 1
            a(j) = 0
        Next
		al = alfa(DX, DY)
		al = 180 * al / Pi
		' Splits the azimuth into whole degrees, minutes and seconds in de, mi and se.
		de = Fix(al)
		mi = Fix((al - de) * 60)
		se = ((al - de) * 60 - mi) * 60
		s = DX * DX + DY * DY
		' Reuses the azimuth derivatives of hcpv, with s back to the squared length after the
		' square root above.
		b = ro * DY / s
		e = -ro * DX / s
		For j = 0 To nxd - 1
			a(j) = 0
		Next 
		If id < nd Then
			a(2 * id) = b
			a(2 * id + 1) = e
		End If
		If ic < nd Then
			a(2 * ic) = -b
			a(2 * ic + 1) = -e
		End If
		Fa = 0
		For j = 0 To nxd - 1
			For k = 0 To nxd - 1
                If j < k Then Fa = Fa + a(j) * a(k) * R(j + ir(k)) Else Fa = Fa + a(j) * a(k) * R(k + ir(j))
			Next 
		Next 
    End Sub
    ''' <summary>
    ''' Adds Po·aaᵀ to the upper triangle of R; jj runs to nxd so the free term in a(nxd) also
    ''' builds the right-hand column.
    ''' </summary>
    Private Sub ptc()
        On Error Resume Next
        For ii = 0 To nxd - 1
            For jj = ii To nxd
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) * Po
            Next
        Next
    End Sub
    ''' <summary>
    ''' Builds datum matrices for a free network: T over every point and C over points whose ma is 1
    ''' (zero rows elsewhere), with columns for X and Y shift and, when the observations leave them
    ''' free, rotation and scale.
    ''' </summary>
    Private Sub Hermet()
        On Error Resume Next
        ' dem sums the ma flags; with 0/1 flags it counts the datum points, and tx, ty is their
        ' centroid.
        dem = 0
        For i = 0 To nd - 1
            dem = dem + diem(i).ma
        Next
        Dim ty, tx As Double
        tx = 0
        ty = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then tx = tx + diem(i).X / dem
        Next
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then ty = ty + diem(i).Y / dem
        Next
        Dim da As Double
        da = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then da = da + (diem(i).X - tx) ^ 2 + (diem(i).Y - ty) ^ 2
        Next
        da = Math.Sqrt(da)
        ' With both distances and azimuths, scale and orientation are fixed, so only the two shift
        ' columns remain (d = 2).
        If ncanh <> 0 And npvi <> 0 Then
            ReDim T(nxd, 2)
            d = 2
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
            Next
        End If
        ' Distances without azimuths leave rotation free: the third column is (Y - ty, -(X -
        ' tx))/da.
        If ncanh <> 0 And npvi = 0 Then
            ReDim T(nxd, 3)
            d = 3
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i, 2) = (diem(i).Y - ty) / da
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                T(2 * i + 1, 2) = -(diem(i).X - tx) / da
            Next
        End If
        ' Azimuths without distances leave scale free: the third column is (X - tx, Y - ty)/da.
        If ncanh = 0 And npvi <> 0 Then
            ReDim T(nxd, 3)
            d = 3
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i, 2) = (diem(i).X - tx) / da
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                T(2 * i + 1, 2) = (diem(i).Y - ty) / da
            Next
        End If
        ' With neither, all four shift, rotation and scale columns are used.
        If ncanh = 0 And npvi = 0 Then
            ReDim T(nxd, 4)
            d = 4
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i, 2) = (diem(i).Y - ty) / da
                T(2 * i, 3) = (diem(i).X - tx) / da
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                T(2 * i + 1, 2) = -(diem(i).X - tx) / da
                T(2 * i + 1, 3) = (diem(i).Y - ty) / da
            Next
        End If
        ' Repeats the same dem, centroid and spread, so C is built with the same normalisation as
        ' T.
        dem = 0
        For i = 0 To nd - 1
            dem = dem + diem(i).ma
        Next
        tx = 0
        ty = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then tx = tx + diem(i).X / dem
        Next
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then ty = ty + diem(i).Y / dem
        Next
        da = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then da = da + (diem(i).X - tx) ^ 2 + (diem(i).Y - ty) ^ 2
        Next
        da = Math.Sqrt(da)
        If ncanh <> 0 And npvi <> 0 Then
            ReDim C(nxd, 2)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                Else ' Diem i ko la ma
                    C(2 * i, 0) = 0
                    C(2 * i, 1) = 0
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 0
                End If
            Next
        End If
        If ncanh <> 0 And npvi = 0 Then
            ReDim C(nxd, 3)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = (diem(i).Y - ty) / da
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                    C(2 * i + 1, 2) = -(diem(i).X - tx) / da
                Else ' Diem i ko la ma
                    C(2 * i, 0) = 0
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = 0
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 0
                    C(2 * i + 1, 2) = 0
                End If
            Next
        End If
        If ncanh = 0 And npvi <> 0 Then
            ReDim C(nxd, 3)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = (diem(i).X - tx) / da
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                    C(2 * i + 1, 2) = (diem(i).Y - ty) / da
                Else ' Diem i ko la ma
                    C(2 * i, 0) = 0
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = 0
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 0
                    C(2 * i + 1, 2) = 0
                End If
            Next
        End If
        If ncanh = 0 And npvi = 0 Then
            ReDim C(nxd, 4)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = (diem(i).Y - ty) / da
                    C(2 * i, 3) = (diem(i).X - tx) / da
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                    C(2 * i + 1, 2) = -(diem(i).X - tx) / da
                    C(2 * i + 1, 3) = (diem(i).Y - ty) / da
                Else ' Diem i ko la ma
                    C(2 * i, 0) = 0
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = 0
                    C(2 * i, 3) = 0
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 0
                    C(2 * i + 1, 2) = 0
                    C(2 * i + 1, 3) = 0
                End If
            Next
        End If
    End Sub
	''' <summary>
	''' Runs the whole adjustment and sets Coloi on failure or lack of redundancy; ir and nxd must
	''' be set, and point, observation and output arrays must be sized beforehand.
	''' </summary>
	Private Sub TinhToanMaTran()
		On Error GoTo loi
		m = ngoc + ncanh + npvi
		max = 0
		dem = 0
		dem = dem + 1
		' Clears the full upper triangle, including column nxd, which carries the right-hand side.
		For i = 0 To nxd
			For j = i To nxd
				R(i + ir(j)) = 0
			Next 
		Next 
		' Each observation type finds its point indices, forms its row in a, then accumulates it
		' through ptc.
		If ngoc <> 0 Then
			For i = 0 To ngoc - 1
				tgp(goc(i).dt, goc(i).dg, goc(i).dp)
				hcg(it, ig, ip)
				ptc()
			Next 
		End If
		If ncanh <> 0 Then
			For i = 0 To ncanh - 1
				dc(canh(i).dd, canh(i).dc)
				hcc(id, ic)
				ptc()
			Next 
		End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                dc(pvi(i).dd, pvi(i).dc)
                hcpv(id, ic)
                ptc()
            Next
        End If
        ProgressBar1.Value = 35
        Hermet()
		' Adds C·Cᵀ to the normal matrix so the datum defect no longer makes it singular.
		For i = 0 To nxd - 1
			For j = i To nxd - 1
				s = 0
				For k = 0 To d - 1
					s = s + C(i, k) * C(j, k)
				Next 
				R(i + ir(j)) = R(i + ir(j)) + s
			Next 
		Next 
        ' In-place Cholesky R = UᵀU with U upper triangular: diagonal is sqrt(N(i,i) - Σ U(j,i)²)
        ' and off-diagonals are divided by it; column nxd is left as the original right-hand side.
        For i = 0 To nxd
            For j = i - 1 To 0 Step -1 '   Tu so i tru di cac so tu 0 toi i - 1
                R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
            Next j
            If i < nxd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
            For j = i + 1 To nxd - 1
                For k = 0 To i - 1
                    R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                Next
                R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
            Next j
        Next i
		' Inverts from U, bottom row up; for each row the off-diagonals (j > i) are computed first
		' so the diagonal term can use them, and rows below i already hold inverse values.
		For i = nxd - 1 To 0 Step -1
			For j = 0 To nxd - 1
				a(j) = 0
			Next 
			For j = nxd - 1 To i Step -1
				If j = i Then
					a(j) = 1 / (R(ir(i) + i) ^ 2)
					For k = i + 1 To nxd - 1
						a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
					Next 
				Else
					For k = i + 1 To nxd - 1
                        If k < j Then a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i) Else a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
					Next 
				End If
			Next 
			For j = nxd - 1 To i Step -1
				R(ir(j) + i) = a(j)
			Next 
		Next 
		' Subtracting T·Tᵀ from the inverse yields the cofactor matrix used for the solution and
		' for tuongho.
		For i = 0 To nxd - 1
			For j = i To nxd - 1
				s = 0
				For k = 0 To d - 1
					s = s + T(i, k) * T(j, k)
				Next 
				R(i + ir(j)) = R(i + ir(j)) - s
			Next 
        Next
        ' Corrections are X = -Q·b, with b read from the untouched column nxd.
        For i = 0 To nxd - 1
            X(i) = 0
            For j = 0 To nxd - 1
                If j < i Then
                    X(i) = X(i) - R(ir(i) + j) * R(j + ir(nxd))
                Else
                    X(i) = X(i) - R(i + ir(j)) * R(j + ir(nxd))
                End If
            Next
        Next
        ' Applies the corrections in place; the residuals below are computed from the updated
        ' coordinates.
        For i = 0 To nd - 1
            diem(i).X = diem(i).X + X(2 * i)
            diem(i).Y = diem(i).Y + X(2 * i + 1)
		Next
		If ngoc <> 0 Then
			For i = 0 To ngoc - 1
				tgp(goc(i).dt, goc(i).dg, goc(i).dp)
				dxt = diem(it).X - diem(ig).X
				dyt = diem(it).Y - diem(ig).Y
                alfaT = alfa(dxt, dyt)
				dxp = diem(ip).X - diem(ig).X
				dyp = diem(ip).Y - diem(ig).Y
                alfaP = alfa(dxp, dyp)
				Dim b As Double
				b = alfaP - alfaT
				' The angle is the right azimuth minus the left one, brought into [0, 2π); the
				' residual is converted from radians to seconds by 648000/π.
				If b < 0 Then b = b + 2 * Pi
				V(i) = (b - goc(i).rad) * 648000 / Pi
			Next 
		End If
		If ncanh <> 0 Then
			For i = 0 To ncanh - 1
				dc(canh(i).dd, canh(i).dc)
				Xd = diem(id).X
				Xc = diem(ic).X
				Yd = diem(id).Y
				Yc = diem(ic).Y
				DX = Xc - Xd
				DY = Yc - Yd
				s = DX * DX + DY * DY
                s = Math.Sqrt(s)
				V(i + ngoc) = s - canh(i).s
			Next 
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                dc(pvi(i).dd, pvi(i).dc)
                Xd = diem(id).X
                Xc = diem(ic).X
                Yd = diem(id).Y
                Yc = diem(ic).Y
                DX = Xc - Xd
                DY = Yc - Yd
                al = alfa(DX, DY)
                al = 180 * al / Pi
                ' Azimuth residuals use the same wrap to ±180 degrees and conversion to seconds as
                ' hcpv.
                V(i + ngc) = al - pvi(i).rad * 180 / Pi
                If Math.Abs(V(i + ngc)) > 180 Then
                    V(i + ngc) = V(i + ngc) - 360 * Math.Sign(V(i + ngc))
                End If
                V(i + ngc) = V(i + ngc) * 3600
            Next
        End If
        ' mo is sqrt(ΣP·V² / r), where r = observations - (nxd - d); d counts the datum columns
        ' the constraints absorb.
        mo = 0
        For i = 0 To ngoc + ncanh + npvi - 1
            mo = mo + P(i) * V(i) * V(i)
        Next
        ' With no redundancy, r would be zero or negative, so the user is told the network lacks
        ' extra observations and Coloi is set.
        If ngoc + ncanh + npvi + d > nxd Then
            mo = Math.Sqrt(mo / (ngoc + ncanh + npvi - nxd + d))
        Else
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
            Coloi = True
            Exit Sub
        End If
		Exit Sub
loi:
        MsgBox("Có lỗi trong tính toán ma trận, đề nghị kiểm tra lại số liệu", MsgBoxStyle.Information, "Thông báo lỗi")
		Coloi = True
	End Sub
	
	''' <summary>
	''' Sets it, ig, ip to the first point whose Ten matches each name; a name that is not found
	''' leaves that index with its previous value.
	''' </summary>
	Private Sub tgp(ByRef Diemtrai As String, ByRef Diemgiua As String, ByRef Diemphai As String)
		For k = 0 To nd - 1
			If diem(k).Ten = Diemtrai Then
				it = k
                Exit For
            End If
		Next 
		For k = 0 To nd - 1
			If diem(k).Ten = Diemgiua Then
				ig = k
                Exit For
            End If
        Next
		For k = 0 To nd - 1
			If diem(k).Ten = Diemphai Then
				ip = k
				Exit Sub
			End If
        Next
	End Sub
	
	''' <summary>
	''' Same lookup as tgp for the start and end points of a line, into id and ic.
	''' </summary>
	Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
		On Error Resume Next
		For k = 0 To nd - 1
			If diem(k).Ten = Diemdau Then
				id = k
                Exit For
            End If
		Next 
		For k = 0 To nd - 1
            If diem(k).Ten = Diemcuoi Then
                ic = k
                Exit For
            End If
        Next
	End Sub
	
    ''' <summary>
    ''' Polar point: xi = xb + s·cos(al), yi = yb + s·sin(al), with al in radians measured so that X
    ''' follows the cosine.
    ''' </summary>
    Private Sub tdt(ByRef xb As Double, ByRef yb As Double, ByRef al As Double, ByRef s As Double)
        xi = xb + s * System.Math.Cos(al)
        yi = yb + s * System.Math.Sin(al)
    End Sub
End Class
