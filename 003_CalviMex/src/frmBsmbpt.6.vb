' Adjusts a planar survey network by indirect least squares, and provides the coordinate helpers
' that place points before the adjustment. TinhToanMaTran builds the normal equations from angle,
' distance and azimuth observations. It solves them by Cholesky factorisation, applies the
' corrections to the point coordinates and repeats, then inverts the normal matrix and computes
' residuals and the unit-weight error. The helper routines share form-level fields: the name
' lookups set it, ig, ip, id and ic, and the geometry routines write xi and yi. DoHinhLuoi turns
' the same observation lists into an edge list for drawing the network.
Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form

#Region "  Bình sai mạng bằng phương pháp bình sai gián tiếp "
#Region "Khai báo biến dùng chung trong form"
#End Region

#Region "Khai báo cấu trúc dữ liệu"

#End Region
    ''' <summary>
    ''' Runs the adjustment up to three times and stops early once the largest correction falls
    ''' below 1. The normal matrix R is packed so that element (i, j) with i &lt;= j sits at R(ir(j)
    ''' + i), and column nxd holds the constant terms.
    ''' </summary>
    Private Sub TinhToanMaTran()
        Dim ma As Double
        m = ngoc + ncanh + npvi
        max = 0
        dem = 0
        Do
            ProgressBar1.Value = 15
            dem = dem + 1
            ' Clears the whole packed upper triangle, including the constant column, before each
            ' pass accumulates new equations.
            For i = 0 To nxd
                For j = i To nxd
                    R(i + ir(j)) = 0
                Next j
            Next i

#Region "Lập ma trận các phương trình số hiệu trị đo"
            If ngoc <> 0 Then
                For i = 0 To ngoc - 1
                    ' Each observation is linearised around the current coordinates, then Sapxep
                    ' and ptc add its contribution to R, so these three calls must stay in this
                    ' order for every observation.
                    hcg(goc(i).it, goc(i).ig, goc(i).ip)
                    Sapxep(io)
                    ptc()
                Next i
            End If
            If ncanh <> 0 Then
                For i = 0 To ncanh - 1
                    hcc(canh(i).id, canh(i).ic)
                    Sapxep(io)
                    ptc()
                Next i
            End If
            If npvi <> 0 Then
                For i = 0 To npvi - 1
                    hcpv(pvi(i).id, pvi(i).ic)
                    Sapxep(io)
                    ptc()
                Next i
            End If
#End Region
            ProgressBar1.Value = 20
#Region " Tiến hành giải hệ phương trình số hiệu"
            ' In-place Cholesky factorisation. The same pass applied to column nxd performs
            ' forward substitution on the constants, and the diagonal of column nxd gets no square
            ' root because it is not an unknown.
            For i = 0 To nxd
                For j = i - 1 To 0 Step -1
                    R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
                Next j
                If (i < nxd) Then
                    R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
                End If
                For j = i + 1 To nxd
                    For k = 0 To i - 1
                        R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                    Next k
                    R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
                Next j
            Next i
            ProgressBar1.Value = 30
            ' Back substitution. m and n move together, so each term is R(ir(n)+i) times X(n) for
            ' every unknown n above i.
            For i = nxd - 1 To 0 Step -1
                s = -R(ir(nxd) + i)
                m = nxd - 1
                n = nxd - 1
                While (n - i) > 0
                    s = s - R(ir(n) + i) * X(m)
                    n = n - 1
                    m = m - 1
                End While
                X(i) = s / R(ir(i) + i)
            Next i
            ' The largest absolute correction drives the loop exit test.
            max = 0
            For i = 0 To nxd - 1
                If max < Math.Abs(X(i)) Then max = Math.Abs(X(i))
            Next i
            ' Unknowns are ordered X then Y per point, so point i takes corrections X(2i) and
            ' X(2i+1); only the first sdm points move.
            For i = 0 To sdm - 1
                diem(i).X = diem(i).X + X(2 * i)
                diem(i).Y = diem(i).Y + X(2 * i + 1)
            Next i
#End Region

        Loop Until (max < 1 Or dem = 3)

#Region "Tính nghịch đảo ma trận chân dung a = aii ngược"
        ' Builds the upper triangle of the inverse normal matrix from the Cholesky factor, row by
        ' row from the bottom. Within a row, a(j) for j > i is filled first because the diagonal
        ' formula at j = i needs those values.
        For i = nxd - 1 To 0 Step -1
            For j = i To nxd - 1
                a(j) = 0
            Next j
            For j = nxd - 1 To i Step -1
                If j = i Then
                    a(j) = 1 / R(ir(i) + i) ^ 2
                    For k = i + 1 To nxd - 1
                        a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
                    Next k
                Else
                    For k = i + 1 To nxd - 1
                        ' Inverse entries already written live in the upper triangle, so the index
                        ' order picks either R(ir(k)+j) or R(ir(j)+k).
                        If k >= j Then
                            a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                        Else
                            a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                        End If
                    Next k
                End If
            Next j
            ' Column i of the factor is no longer needed by the rows above it, so it is
            ' overwritten with the inverse entries.
            For j = nxd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next j
        Next i
#End Region

        ProgressBar1.Value = 45
#Region "Tính giá trị của các trị đo"
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                it = goc(i).it
                ig = goc(i).ig
                ip = goc(i).ip

                dxt = diem(it).X - diem(ig).X
                dyt = diem(it).Y - diem(ig).Y
                alfaT = alfa(dxt, dyt)

                dxp = diem(ip).X - diem(ig).X
                dyp = diem(ip).Y - diem(ig).Y
                alfaP = alfa(dxp, dyp)

                ' The angle is the azimuth to ip minus the azimuth to it, and a negative
                ' difference is lifted into 0..2π. Multiplying by 648000/π converts radians to
                ' arc-seconds.
                ma = alfaP - alfaT
                If ma < 0 Then ma = 2 * Pi + ma
                V(i) = (ma - goc(i).rad) * 648000 / Pi
            Next i
        End If

        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                id = canh(i).id
                ic = canh(i).ic

                Xd = diem(id).X
                Xc = diem(ic).X
                Yd = diem(id).Y
                Yc = diem(ic).Y

                dx = Xc - Xd
                dy = Yc - Yd
                s = dx * dx + dy * dy
                s = Math.Sqrt(s)
                ' Distance residuals keep the units of the observed length.
                V(i + ngoc) = s - canh(i).s
            Next i
        End If

        If npvi <> 0 Then
            For i = 0 To npvi - 1
                id = pvi(i).id
                ic = pvi(i).ic
                Xd = diem(id).X
                Xc = diem(ic).X
                Yd = diem(id).Y
                Yc = diem(ic).Y
                dx = Xc - Xd
                dy = Yc - Yd
                al = alfa(dx, dy)
                al = 180 * al / Pi
                ' The azimuth residual in degrees is wrapped into -180..180 before conversion to
                ' seconds. For example, computed 359.9 and observed 0.1 give 359.8, which wraps to
                ' -0.2 and becomes -720 seconds.
                V(i + ngc) = al - pvi(i).rad * 180 / Pi
                If (V(i + ngc) > 180) Then V(i + ngc) = V(i + ngc) - 360
                If (V(i + ngc) < -180) Then V(i + ngc) = V(i + ngc) + 360
                V(i + ngc) = V(i + ngc) * 3600
            Next i
        End If
#End Region

        ProgressBar1.Value = 50
#Region "Tính sai số trung phương đơn vị trọng số và kiểm ttra hệ pp"
        mo = 0
        For i = 0 To ngoc + ncanh + npvi - 1
            mo = mo + P(i) * V(i) * V(i)
        Next i
        ' Redundancy is the observation count minus the nxd unknowns. With 10 observations and 6
        ' unknowns, mo is the square root of the weighted sum of squared residuals divided by 4.
        ' With no redundancy, Coloi is set and the routine leaves before computing mo.
        If (ngoc + ncanh + npvi) <= nxd Then
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
            Coloi = True
            Exit Sub
        Else
            mo = Math.Sqrt(mo / (ngoc + ncanh + npvi - nxd))
        End If
#End Region
    End Sub
    ''' <summary>
    ''' Resolves three point names to indices by linear search, taking the first match. A name that
    ''' is not found leaves the previous value of it, ig or ip unchanged.
    ''' </summary>
    Private Sub tgp(ByRef Diemtrai As String, ByRef Diemgiua As String, ByRef Diemphai As String)
        For k = 0 To nd - 1

            If diem(k).Ten = Diemtrai Then
                it = k
                Exit For
            End If

        Next k

        For k = 0 To nd - 1

            If diem(k).Ten = Diemgiua Then
                ig = k
                Exit For
            End If

        Next k

        For k = 0 To nd - 1

            If diem(k).Ten = Diemphai Then
                ip = k
                Exit For
            End If

        Next k

    End Sub

    ''' <summary>
    ''' Uses the same lookup for the two ends of a line, setting id and ic, with the same behaviour
    ''' when a name is missing.
    ''' </summary>
    Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
        For k = 0 To nd - 1

            If diem(k).Ten = Diemdau Then
                id = k
                Exit For
            End If

        Next k

        For k = 0 To nd - 1

            If diem(k).Ten = Diemcuoi Then
                ic = k
                Exit For
            End If

        Next k

    End Sub
    ''' <summary>
    ''' Polar computation: offsets the known point by distance s along direction al and writes the
    ''' result to xi and yi.
    ''' </summary>
    Private Sub tdt(ByRef xb As Double, ByRef yb As Double, ByRef al As Double, ByRef s As Double)
        xi = xb + s * Math.Cos(al)
        yi = yb + s * Math.Sin(al)
    End Sub
    Private Sub ght(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef goctrai As Double, ByRef gocphai As Double)
        ' Places the new point from points A and B and the angles goctrai and gocphai using
        ' cotangent weighting. The denominator is zero when the two cotangents cancel.
        xi = (xa / Math.Tan(gocphai) + xb / Math.Tan(goctrai) + (yb - ya)) / (1 / Math.Tan(goctrai) + 1 / Math.Tan(gocphai))
        yi = (ya / Math.Tan(gocphai) + yb / Math.Tan(goctrai) - (xb - xa)) / (1 / Math.Tan(goctrai) + 1 / Math.Tan(gocphai))
    End Sub

    Private Sub ghn(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef Xc As Double, ByRef Yc As Double, ByRef goctrai As Double, ByRef gocphai As Double)
        ' First finds the direction al of the line from A to the new point, then intersects that
        ' line with the line through B at direction al + goctrai. Atan returns only -π/2..π/2, so
        ' al is known only up to π, which does not change either line.
        al = Math.Atan(((yb - ya) / Math.Tan(goctrai) + (ya - Yc) / Math.Tan(goctrai + gocphai) + (Xc - xb)) / ((xb - xa) / Math.Tan(goctrai) + (xa - Xc) / Math.Tan(goctrai + gocphai) - (Yc - yb)))
        xi = (xb * Math.Tan(al + goctrai) - xa * Math.Tan(al) - (yb - ya)) / (Math.Tan(al + goctrai) - Math.Tan(al))
        yi = (xi - xa) * Math.Tan(al) + ya
    End Sub

    ''' <summary>
    ''' Distance intersection: pxa is the new point projected onto AB, measured from A, and h is its
    ''' offset from AB. For A(0,0), B(10,0), sa 6 and sb 8, pxa = (36-64+100)/20 = 3.6 and h = 4.8.
    ''' A negative radicand means the circles do not meet, and control jumps to the error message.
    ''' </summary>
    Private Sub ghc(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef sa As Double, ByRef sb As Double, ByRef ten1 As String, ByRef ten2 As String, ByRef Ten3 As String)
        On Error GoTo L0
        Dim h As Double

        dx = xb - xa
        dy = yb - ya
        s = Math.Sqrt(dx * dx + dy * dy)
        al = alfa(dx, dy)
        Dim pxa As Double
        pxa = (sa * sa - sb * sb + s * s) / (2 * s)
        If sa * sa - pxa * pxa < 0 Then GoTo L0
        h = Math.Sqrt(sa * sa - pxa * pxa)
        frmTraiPhai.Label1.Text = "Đứng tại điểm " & Trim(ten1) & " nhìn về điểm " & Trim(ten2) & " điểm " & Trim(Ten3) & " ở bên trái hay bên phải?"
        ' The two circle crossings are mirror images across AB, so the user chooses the side.
        ' TraiPhai 1 and 2 apply opposite signs of h, and any other value leaves xi and yi
        ' unchanged.
        frmTraiPhai.ShowDialog()
        If TraiPhai = 1 Then
            xi = xa + pxa * Math.Cos(al) + h * Math.Sin(al)
            yi = ya + pxa * Math.Sin(al) - h * Math.Cos(al)
        End If
        If TraiPhai = 2 Then
            xi = xa + pxa * Math.Cos(al) - h * Math.Sin(al)
            yi = ya + pxa * Math.Sin(al) + h * Math.Cos(al)
        End If

        Exit Sub
L0:     MsgBox("Bạn xác định sai vị trí điểm, đề nghị kiểm tra lại. ", vbCritical, "Thông báo")
        Coloi = True
    End Sub
    ''' <summary>
    ''' The edge list is 1-based, and element 0 stays unused.
    ''' </summary>
    Private Sub DoHinhLuoi()
        ' vẽ đồ hình lưới độc lập
        On Error Resume Next
        Dim tt As Int16
        ReDim dohinh(0)
        ndohinh = 0
        If ncanh <> 0 Then
            ' Every measured distance becomes an edge, without a duplicate check.
            For jj = 0 To ncanh - 1
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).id = canh(jj).id
                dohinh(ndohinh).ic = canh(jj).ic
            Next jj
        End If
        For ii = 0 To ngoc - 1
            it = goc(ii).it
            ig = goc(ii).ig
            ip = goc(ii).ip
            ' When no edge exists yet, the first angle's two sides are added directly; the checks
            ' below then find them, so nothing is added twice.
            If ndohinh = 0 Then
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).id = ig
                dohinh(ndohinh).ic = it
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).id = ig
                dohinh(ndohinh).ic = ip
            End If
            If ndohinh <> 0 Then
                tt = 0
                For j = 1 To ndohinh
                    ' Matches an existing edge in either direction.
                    If ig = dohinh(j).id And it = dohinh(j).ic Or ig = dohinh(j).ic And it = dohinh(j).id Then
                        tt = 1
                        Exit For
                    End If
                Next j
                If tt = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).id = ig
                    dohinh(ndohinh).ic = it
                End If
                tt = 0
                For j = 1 To ndohinh
                    If ig = dohinh(j).id And ip = dohinh(j).ic Or ig = dohinh(j).ic And ip = dohinh(j).id Then
                        tt = 1
                        Exit For
                    End If
                Next j
                If tt = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).id = ig
                    dohinh(ndohinh).ic = ip
                End If
            End If
        Next ii
        'Xác định đồ hình lưới tự do(giá trị 1) và phụ thuộc(giá trị 0)
        For i = 1 To ndohinh
            ' ma is 1 only when both end indices are at or beyond sdm, the range the adjustment
            ' loop never moves.
            If dohinh(i).id >= sdm And dohinh(i).ic >= sdm Then
                dohinh(i).ma = 1
            Else
                dohinh(i).ma = 0
            End If
        Next i
    End Sub
#End Region
End Class
