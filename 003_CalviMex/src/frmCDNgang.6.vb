' Adjusts a plane survey network by least squares and then evaluates its precision. TinhToanMaTran
' zeroes the packed normal matrix R, which stores the upper triangle through column offsets ir and
' keeps the free terms in column nxd. For each observation, a row builder (hcpv for azimuths)
' fills the shared row a and weight Po, and ptc accumulates a·aᵀ·Po into R. Hermet builds datum
' matrices T and C for the translation, rotation and scale freedoms that the observation types
' leave undefined. R plus CCᵀ is then Cholesky-factored, inverted in place, reduced by TTᵀ and
' used to solve the coordinate corrections, dropping the datum point with the largest shift and
' repeating until the shifts fall below mQ. tuongho reads the resulting R to give quadratic forms
' for a line's length and azimuth.
Option Strict Off
Option Explicit On
Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form


    '- -Phan Hoi Quy-
    '- -Khai bao khoang cach-
    '- -Khai bao bien toan cuc-
    '-Phan tich cd theo phuong phap DPR nhu phan theo phan doan------------------------------
    Private Sub hcpv(ByRef idau As Short, ByRef ic As Short)
        ' Builds one azimuth observation row in the shared array a: derivative coefficients for
        ' both end points and the free term in seconds. It reads the caller's loop index i to
        ' place the weight, and leaves Po set for the ptc call that follows.
        On Error Resume Next
        Dim l1, l2 As Double
        For j = 0 To nxd
            a(j) = 0
        Next
        ' The weight is the inverse square of the stated accuracy ma; when ma is zero or negative,
        ' Po keeps whatever value the previous observation left.
        If ma > 0 Then Po = 1 / (ma * ma)
        ' Azimuth weights sit after offset ngc in P, the same offset the azimuth residuals use in
        ' TinhToanMaTran, so the sum for mo pairs them.
        P(i + ngc) = Po

        Xd = diem(idau).X
        Xc = diem(ic).X
        Yd = diem(idau).Y
        Yc = diem(ic).Y
        DX = Xc - Xd
        DY = Yc - Yd
        al = alfa(DX, DY)
        al = 180 * al / Pi
        ' s is the squared length; dividing ro by it gives the azimuth's partial derivatives with
        ' respect to the coordinates.
        s = DX * DX + DY * DY
        l1 = ro * DY / s
        l2 = -ro * DX / s
        ' The free term is computed minus observed azimuth in degrees, stored in the slot after
        ' the unknown point coordinates.
        a(2 * nd) = al - pvi(i).rad * 180 / Pi
        ' Wraps the difference into -180..180: computed 10 and observed 350 give -340, and -340 -
        ' 360*(-1) = 20 degrees, which becomes 72000 seconds.
        If Math.Abs(a(2 * nd)) > 180 Then a(2 * nd) = a(2 * nd) - 360 * Math.Sign(a(2 * nd))

        a(2 * nd) = a(2 * nd) * 3600
        ' Only points with index below nd get coefficients; points with a higher index are held
        ' fixed and add nothing to the row.
        If idau < nd Then
            a(2 * idau) = l1
            a(2 * idau + 1) = l2
        End If
        If ic < nd Then
            ' The end point takes the negated derivatives, since the azimuth depends on the
            ' difference end minus start.
            a(2 * ic) = -l1
            a(2 * ic + 1) = -l2
        End If
    End Sub
    Private Sub tuongho(ByRef idau As Short, ByRef ic As Short) 'tuong ho trong tinh dac bien
        ' For the line idau–ic, computes the quadratic forms fs and Fa = aᵀRa of the distance and
        ' azimuth derivative rows, using R as TinhToanMaTran leaves it (the cofactor matrix). It
        ' also adds the length to stb and splits the azimuth into de, mi and se.
        On Error Resume Next
        Dim l1, l2 As Double
        Xd = diem(idau).X
        Xc = diem(ic).X
        Yd = diem(idau).Y
        Yc = diem(ic).Y
        DX = Xc - Xd
        DY = Yc - Yd
        s = DX * DX + DY * DY
        s = Math.Sqrt(s)
        stb = stb + s
        ' The unit direction cosines are the derivatives of length with respect to the end point's
        ' coordinates; the start point takes them negated.
        l1 = DX / s
        l2 = DY / s
        For j = 0 To nxd - 1
            a(j) = 0
        Next
        If idau < nd Then
            a(2 * idau) = -l1
            a(2 * idau + 1) = -l2
        End If
        If ic < nd Then
            a(2 * ic) = l1
            a(2 * ic + 1) = l2
        End If
        fs = 0
        For j = 0 To nxd - 1
            For k = 0 To nxd - 1
                ' R holds only the upper triangle, so the smaller index is taken as the row to
                ' read the symmetric element.
                If j < k Then
                    fs = fs + a(j) * a(k) * R(j + ir(k))
                Else
                    fs = fs + a(j) * a(k) * R(k + ir(j))
                End If
            Next
        Next j

        For j = 0 To nxd - 1
            a(j) = 0
        Next

        al = alfa(DX, DY) 'goc huong tho
        al = 180 * al / Pi
        ' Example of the degree split: al = 45.5125 gives de = 45, mi = Fix(30.75) = 30 and se =
        ' 45.
        de = Fix(al)
        mi = Fix((al - de) * 60)
        se = ((al - de) * 60 - mi) * 60
        s = DX * DX + DY * DY
        l1 = ro * DY / s 'Dao ham bang goc Alpha theo To doan
        l2 = -ro * DX / s 'Dao ham bang goc Alpha theo Xu doan
        For j = 0 To nxd - 1
            a(j) = 0
        Next
        If idau < nd Then
            a(2 * idau) = l1
            a(2 * idau + 1) = l2

        End If
        If ic < nd Then
            a(2 * ic) = -l1
            a(2 * ic + 1) = -l2
        End If
        ' The same quadratic form as fs, now applied to the azimuth row.
        Fa = 0
        For j = 0 To nxd - 1
            For k = 0 To nxd - 1
                If j < k Then
                    Fa = Fa + a(j) * a(k) * R(j + ir(k))
                Else
                    Fa = Fa + a(j) * a(k) * R(k + ir(j))
                End If
            Next
        Next
    End Sub
    Private Sub ptc() 'pt chuan
        ' Adds the outer product of row a, weighted by Po, into the upper triangle of R. jj runs
        ' up to nxd, so the free-term column also receives a·free term·Po; the call must follow
        ' the routine that filled a and Po.
        On Error Resume Next
        For ii = 0 To nxd - 1
            For jj = ii To nxd
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) * Po
            Next
        Next
    End Sub
    Private Sub Hermet()
        ' Fills T (all points) and C (only points with ma = 1) with normalized datum columns. The
        ' translation columns are 1/sqrt(dem), so 4 datum points give 0.5. The rotation column is
        ' (Y-Y0, -(X-X0))/TB and the scale column is (X-X0, Y-Y0)/TB, both centred on the datum
        ' points' centroid.
        On Error Resume Next
        Dim X0, Y0, TB As Double

        ' dem sums the ma flags, so it counts the datum points as long as every ma is 0 or 1.
        dem = 0
        For i = 0 To nd - 1
            dem = dem + diem(i).ma
        Next
        X0 = 0
        Y0 = 0
        For i = 0 To nd - 1
            If (diem(i).ma = 1) Then X0 = X0 + diem(i).X / dem
            If (diem(i).ma = 1) Then Y0 = Y0 + diem(i).Y / dem
        Next
        TB = 0
        For i = 0 To nd - 1
            If (diem(i).ma = 1) Then TB = TB + (diem(i).X - X0) ^ 2 + (diem(i).Y - Y0) ^ 2
        Next
        TB = Math.Sqrt(TB)

        ' Distances fix the scale and azimuths fix the rotation, so with both observed only the
        ' two translations remain and d = 2.
        If ncanh <> 0 And npvi <> 0 Then   'a=+1,tg=+2,qy=+4
            ReDim T(nxd, 2)
            d = 2
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
            Next
        End If

        ' Distances without azimuths leave the rotation free, which adds the rotation column and
        ' gives d = 3.
        If ncanh <> 0 And npvi = 0 Then   'a=+1,tg=+2,qy=+4
            ReDim T(nxd, 3)
            d = 3
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i, 2) = (diem(i).Y - Y0) / TB
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                T(2 * i + 1, 2) = -(diem(i).X - X0) / TB
            Next
        End If

        ' Azimuths without distances leave the scale free, which adds the scale column and gives d
        ' = 3.
        If ncanh = 0 And npvi <> 0 Then ' a=0,tg=+2,qy=+4
            ReDim T(nxd, 3)
            d = 3
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i, 2) = (diem(i).X - X0) / TB
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                T(2 * i + 1, 2) = (diem(i).Y - Y0) / TB
            Next
        End If

        ' With neither type observed, rotation and scale are both free, so both columns are added
        ' and d = 4.
        If ncanh = 0 And npvi = 0 Then ' a=0,tg=0,qy=+4
            ReDim T(nxd, 4)
            d = 4
            For i = 0 To nd - 1
                T(2 * i, 0) = 1 / Math.Sqrt(dem)
                T(2 * i, 1) = 0
                T(2 * i, 2) = (diem(i).Y - Y0) / TB
                T(2 * i, 3) = (diem(i).X - X0) / TB
                T(2 * i + 1, 0) = 0
                T(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                T(2 * i + 1, 2) = -(diem(i).X - X0) / TB
                T(2 * i + 1, 3) = (diem(i).Y - Y0) / TB
            Next
        End If
        '--------------------------------------------------------------------------------------

        '   Xac dinh Xich ma tran Hermet  dang (TT)-1 (Dlt_c)
        dem = 0
        ' C repeats T's columns but zeroes every point whose ma is not 1, so only the datum points
        ' constrain the solution, while T still spans all points.
        For i = 0 To nd - 1
            dem = dem + diem(i).ma
        Next
        X0 = 0
        Y0 = 0
        For i = 0 To nd - 1
            If (diem(i).ma = 1) Then X0 = X0 + diem(i).X / dem
            If (diem(i).ma = 1) Then Y0 = Y0 + diem(i).Y / dem
        Next
        TB = 0
        For i = 0 To nd - 1
            If (diem(i).ma = 1) Then TB = TB + (diem(i).X - X0) ^ 2 + (diem(i).Y - Y0) ^ 2
        Next
        TB = Math.Sqrt(TB)

        If ncanh <> 0 And npvi <> 0 Then  'a=+1,tg=+2,qy=+4
            ReDim C(nxd, 2)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                Else
                    C(2 * i, 0) = 0
                    C(2 * i, 1) = 0
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 0
                End If
            Next
        End If

        If ncanh <> 0 And npvi = 0 Then  ' a=+1,tg=+2,qy=+4
            ReDim C(nxd, 3)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = (diem(i).Y - Y0) / TB
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                    C(2 * i + 1, 2) = -(diem(i).X - X0) / TB
                Else
                    C(2 * i, 0) = 0
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = 0

                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 0
                    C(2 * i + 1, 2) = 0
                End If
            Next
        End If

        If ncanh = 0 And npvi <> 0 Then ' a=0,tg=+2,qy=+4
            ReDim C(nxd, 3)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = (diem(i).X - X0) / TB
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                    C(2 * i + 1, 2) = (diem(i).Y - Y0) / TB
                Else
                    C(2 * i, 0) = 0
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = 0

                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 0
                    C(2 * i + 1, 2) = 0
                End If
            Next
        End If

        If ncanh = 0 And npvi = 0 Then ' a=0,tg=0,qy=+4
            ReDim C(nxd, 4)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then
                    C(2 * i, 0) = 1 / Math.Sqrt(dem)
                    C(2 * i, 1) = 0
                    C(2 * i, 2) = (diem(i).Y - Y0) / TB
                    C(2 * i, 3) = (diem(i).X - X0) / TB
                    C(2 * i + 1, 0) = 0
                    C(2 * i + 1, 1) = 1 / Math.Sqrt(dem)
                    C(2 * i + 1, 2) = -(diem(i).X - X0) / TB
                    C(2 * i + 1, 3) = (diem(i).Y - Y0) / TB
                Else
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
    Private Sub TinhToanMaTran()
        ' Each pass rebuilds the normal equations from scratch, because dropping a point from the
        ' datum changes C.
        On Error GoTo Timloi
        Dim gocDo As Double
        Do
            'Xac dinh PTCD----------------------------------------------------------------
            For i = 0 To nxd
                ' Zeroes the upper triangle including column nxd, which accumulates the free
                ' terms.
                For j = i To nxd
                    R(i + ir(j)) = 0
                Next
            Next
            '-1/-Xac dinh do ma tran PTCd do GOC da gien phuong
            If ngoc <> 0 Then
                For i = 0 To ngoc - 1
                    tgp(goc(i).dt, goc(i).dg, goc(i).dp)
                    hcg(it, ig, ip)
                    ptc()
                Next
            End If
            '-2/-Xac dinh do ma tran PTCd do Canh
            If ncanh <> 0 Then
                For i = 0 To ncanh - 1
                    dc(canh(i).dd, canh(i).dc)
                    hcc(Id, ic)
                    ptc()
                Next
            End If

            '-3/-Xac dinh do ma tran PTCd do Phuong vi
            If npvi <> 0 Then
                ' The shared loop index i is also read by hcpv to place this observation's weight
                ' in P.
                For i = 0 To npvi - 1
                    dc(pvi(i).dd, pvi(i).dc)
                    hcpv(Id, ic)
                    ptc()
                Next
            End If

            ProgressBar1.Value = 35

            ' Hermet must run after the normals are built and before CCᵀ is added, since it sets d
            ' and resizes C and T.
            Hermet()

            '-Nhan  hai thua so--------
            For i = 0 To nxd - 1
                ' Adds CCᵀ to the normals, which removes the datum defect so the matrix can be
                ' factored; the free column is left untouched.
                For j = i To nxd - 1
                    s = 0
                    For k = 0 To d - 1
                        s = s + C(i, k) * C(j, k)
                    Next
                    R(i + ir(j)) = R(i + ir(j)) + s
                Next
            Next

            '--Phan tich Chon.
            For i = 0 To nxd
                ' In-place Cholesky: each diagonal loses the squares of the column entries above
                ' it, and the entries below are reduced and divided by the new diagonal. At i =
                ' nxd only the free-term diagonal is reduced, with no square root taken.
                For j = i - 1 To 0 Step -1
                    R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
                Next
                If i < nxd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
                For j = i + 1 To nxd - 1
                    For k = 0 To i - 1
                        R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                    Next
                    R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
                Next
            Next


            ' Inverts from the factor row by row, starting from the last. The diagonal is 1/u_ii²
            ' minus the factor-weighted inverse entries already found, the off-diagonals follow
            ' the same recursion, and each row is written back over the factor.
            For i = nxd - 1 To 0 Step -1
                For j = i To nxd - 1
                    a(j) = 0
                Next

                For j = nxd - 1 To i Step -1
                    If j = i Then
                        a(j) = 1 / R(ir(i) + i) ^ 2
                        For k = i + 1 To nxd - 1
                            a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
                        Next
                    Else
                        For k = i + 1 To nxd - 1
                            If k < j Then
                                a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                            Else
                                a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                            End If
                        Next
                    End If
                Next
                For j = nxd - 1 To i Step -1
                    R(ir(j) + i) = a(j)
                Next
            Next

            ' Subtracting TTᵀ from the inverse gives the cofactor matrix used for the solution and
            ' read later by tuongho.
            For i = 0 To nxd - 1
                For j = i To nxd - 1
                    s = 0
                    For k = 0 To d - 1
                        s = s + T(i, k) * T(j, k)
                    Next
                    R(i + ir(j)) = R(i + ir(j)) - s
                Next
            Next


            ' Corrections X = -Q·b, with b taken from the raw free column nxd and Q read
            ' symmetrically.
            For i = 0 To nxd - 1 'Bat dau Dinh ma tran
                X(i) = 0
                For j = 0 To nxd - 1
                    If j < i Then
                        X(i) = X(i) - R(ir(i) + j) * R(j + ir(nxd))
                    Else
                        X(i) = X(i) - R(i + ir(j)) * R(j + ir(nxd))
                    End If
                Next
            Next
            ' Finds the datum point with the largest shift, its length times 1000, and drops it
            ' from the datum when that exceeds mQ.
            max = 0
            For i = 0 To nd - 1
                If max < 1000 * Math.Sqrt(X(2 * i) * X(2 * i) + X(2 * i + 1) * X(2 * i + 1)) And diem(i).ma = 1 Then
                    max = 1000 * Math.Sqrt(X(2 * i) * X(2 * i) + X(2 * i + 1) * X(2 * i + 1))
                    ii = i
                End If
            Next

            If max > mQ Then
                diem(ii).ma = 0
            End If

            ' If that leaves only two datum points, the network is rejected, Coloi is set and the
            ' coordinates stay unchanged.
            dem = 0
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then dem = dem + 1
            Next
            kt = 0
            If max > mQ And dem = 2 Then
                kt = 1
                MsgBox("Lưới không đảm bảo kỹ thuật", MsgBoxStyle.Information, "Thông báo")
                Coloi = True
                Exit Sub
            End If
            ' kt is only set just before Exit Sub, so this line never runs inside the loop.
            If kt = 1 Then Exit Sub
        Loop Until max < mQ

        ' Coordinates are updated only after the loop ends, using the last pass's solution.
        For i = 0 To nd - 1
            diem(i).X = diem(i).X + X(2 * i)
            diem(i).Y = diem(i).Y + X(2 * i + 1)
        Next

        '----------------------------------------------------------------------
        ' Phan Tinh Toan Vector So Hang Tu Do
        '-Goc Tu do-
        If ngoc <> 0 Then
            ' Angle residuals: the computed angle between the two directions is wrapped into 0..2π
            ' (for example -0.5 becomes 2π-0.5), the observed angle is subtracted, and the result
            ' is converted to seconds by 648000/π.
            For i = 0 To ngoc - 1
                tgp(goc(i).dt, goc(i).dg, goc(i).dp)
                dxt = diem(it).X - diem(ig).X
                dyt = diem(it).Y - diem(ig).Y
                alfaT = alfa(dxt, dyt)
                dxp = diem(ip).X - diem(ig).X
                dyp = diem(ip).Y - diem(ig).Y
                alfaP = alfa(dxp, dyp)
                gocDo = alfaP - alfaT
                If gocDo < 0 Then gocDo = 6.28318530717958 + gocDo
                V(i) = (gocDo - goc(i).rad) * 648000 / Pi
                ' alfaT and alfaP are stored as π/2 minus each direction, wrapped into 0..2π.
                goc(i).alfaT = 1.570796326794895 - alfaT
                If goc(i).alfaT < 0 Then goc(i).alfaT = goc(i).alfaT + 6.28318530717958
                goc(i).alfaP = 1.570796326794895 - alfaP
                If goc(i).alfaP < 0 Then goc(i).alfaP = goc(i).alfaP + 6.28318530717958
            Next
        End If
        '-Canh Tu do-
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                dc(canh(i).dd, canh(i).dc)
                Xd = diem(Id).X
                Xc = diem(ic).X
                Yd = diem(Id).Y
                Yc = diem(ic).Y
                DX = Xc - Xd
                DY = Yc - Yd
                s = DX * DX + DY * DY
                s = Math.Sqrt(s)
                ' Distance residual, computed minus observed, stored after the ngoc angle
                ' residuals.
                V(i + ngoc) = s - canh(i).s
            Next
        End If

        '-Phuong vi tu do-
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                dc(pvi(i).dd, pvi(i).dc)
                Xd = diem(Id).X
                Xc = diem(ic).X
                Yd = diem(Id).Y
                Yc = diem(ic).Y
                DX = Xc - Xd
                DY = Yc - Yd
                al = alfa(DX, DY)
                al = 180 * al / Pi
                ' Azimuth residuals use the same wrap and seconds conversion as hcpv's free term.
                V(i + ngc) = al - pvi(i).rad * 180 / Pi
                If Math.Abs(V(i + ngc)) > 180 Then V(i + ngc) = V(i + ngc) - 360 * Math.Sign(V(i + ngc))
                V(i + ngc) = V(i + ngc) * 3600
            Next
        End If

        '=====Tinh Truong So Trong So=====
        mo = 0
        ' mo = sqrt(ΣP·V² / r), where the redundancy r = observations - nxd + d; for example, 10
        ' observations with nxd = 8 and d = 3 give r = 5.
        For i = 0 To ngoc + ncanh + npvi - 1
            mo = mo + (P(i) * V(i) * V(i))
        Next
        ' Without redundancy the division cannot be made, so the user is told and Coloi is set
        ' instead.
        If ngoc + ncanh + npvi + d > nxd Then
            mo = Math.Sqrt(mo / (ngoc + ncanh + npvi - nxd + d))
        Else
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
            Coloi = True
        End If
        Exit Sub
' Any runtime error in this routine lands here, is reported and sets Coloi.
Timloi:
        MsgBox("Có lỗi trong tính toán ma trận, đề nghị kiểm tra lại số liệu", MsgBoxStyle.Information, "Thông báo")
        Coloi = True
    End Sub
End Class
