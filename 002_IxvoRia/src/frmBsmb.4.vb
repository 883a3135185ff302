' Adjusts a plane survey network by least squares and works out point positions and the network's
' line list, using arrays shared across the form. TinhToanMaTran runs up to three passes. Each
' pass builds a packed normal matrix R from the angle, distance and bearing observations, factors
' it, solves for corrections and adds them to the first sdm points. It then inverts the factor in
' place and computes the residuals V and the weighted unit error mo. tgp and dc turn point names
' into the indices it, ig, ip, id and ic; tdt, ght, ghn and ghc write a computed position into xi
' and yi; DoHinhLuoi collects the lines to draw. Errors are reported by message box and by setting
' Coloi.
Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form

    Private Sub TinhToanMaTran()
        'Lính toán ma trận
        Dim goctrai As Double
        ' m holds the observation count here, but it is reused as a running index during back
        ' substitution below.
        m = ngoc + ncanh + npvi
        max = 0
        dem = 0
        ' Passes repeat until the largest correction is below 1 or the third pass has run.
        Do
            ProgressBar1.Value = 15
            dem = dem + 1
            ' The upper triangle, including column nxd (the constant column), is packed so that
            ' row i of column j sits at R(ir(j)+i); it must be zeroed before the observations are
            ' added.
            For i = 0 To nxd
                For j = i To nxd
                    R(i + ir(j)) = 0
                Next
            Next
            If ngoc <> 0 Then
                For i = 0 To ngoc - 1
                    hcg(goc(i).it, goc(i).ig, goc(i).ip)
                    Sapxep(io)
                    ptc()
                Next
            End If
            If ncanh <> 0 Then
                For i = 0 To ncanh - 1
                    hcc(canh(i).id, canh(i).ic)
                    Sapxep(io)
                    ptc()
                Next
            End If
            If npvi <> 0 Then
                For i = 0 To npvi - 1
                    hcpv(pvi(i).id, pvi(i).ic)
                    Sapxep(io)
                    ptc()
                Next
            End If
            'Phân tích ma trận
            ProgressBar1.Value = 20
            ' Factors the matrix column by column in place: the diagonal becomes the square root
            ' of itself minus the squares above it, and each later column entry in row i is
            ' reduced and divided by that diagonal. Column nxd is reduced the same way but gets no
            ' square root.
            For i = 0 To nxd
                For j = i - 1 To 0 Step -1
                    R(ir(i) + i) = R(ir(i) + i) - (R(ir(i) + j) ^ 2)
                Next j
                If i < nxd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
                For j = i + 1 To nxd
                    For k = 0 To i - 1
                        R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                    Next
                    R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
                Next
            Next
            'Giải ma trận
            ProgressBar1.Value = 30
            ' Back substitution with m and n moving together, so X(m) is X(n). For nxd = 2: X(1) =
            ' -R(ir(2)+1)/R(ir(1)+1), then X(0) = (-R(ir(2)) - R(ir(1))*X(1))/R(ir(0)).
            For i = nxd - 1 To 0 Step -1
                s = -R(ir(nxd) + i)
                m = nxd - 1
                n = nxd - 1

                Do Until (n - i) <= 0
                    s = s - R(ir(n) + i) * X(m)
                    n = n - 1
                    m = m - 1
                Loop
                X(i) = s / R(ir(i) + i)
            Next
            'Sai số vị trí lớn hơn giới hạn, Xét xem số sai số lớn
            max = 0
            For i = 0 To nxd - 1
                If max < Math.Abs(X(i)) Then
                    max = Math.Abs(X(i))
                End If
            Next
            'Nếu cần lặp, sửa lại tọa
            For i = 0 To sdm - 1
                ' Unknowns are interleaved, X(2i) for the X coordinate and X(2i+1) for Y, so only
                ' the first sdm points of diem move.
                diem(i).X = diem(i).X + X(2 * i)
                diem(i).Y = diem(i).Y + X(2 * i + 1)
            Next
        Loop While Not (max < 1 Or dem = 3)
        'Nghịch đảo ma trận
        For i = nxd - 1 To 0 Step -1
            ' Builds row i of the inverse from the bottom row up. Because j runs downward, the
            ' a(k) for k > i are already known when the diagonal term is computed. The finished
            ' row then overwrites R, so R ends up holding the inverse's upper triangle.
            For j = i To nxd - 1
                a(j) = 0
            Next
            For j = nxd - 1 To i Step -1
                If j = i Then
                    a(j) = 1 / (R(ir(i) + i) ^ 2)
                    For k = i + 1 To nxd - 1
                        a(j) = a(j) - (R(ir(k) + i) * a(k) / R(ir(i) + i))
                    Next
                Else
                    For k = i + 1 To nxd - 1
                        If k >= j Then
                            a(j) = a(j) - (R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i))
                        Else
                            a(j) = a(j) - (R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i))
                        End If
                    Next
                End If
            Next
            For j = nxd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next
        Next
        ProgressBar1.Value = 45
        'tính Vi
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
                goctrai = alfaP - alfaT
                ' Wraps the angle into [0, 2π): alfaP = 0.1 and alfaT = 6.0 give -5.9, which
                ' becomes about 0.383.
                If goctrai < 0 Then goctrai = goctrai + 6.28318530717958
                ' The factor 648000/π turns radians into arc seconds.
                V(i) = (goctrai - goc(i).rad) * 648000.0# / Pi
            Next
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
                ' Residual is the computed length minus the measured length, in coordinate units.
                V(i + ngoc) = s - canh(i).s
            Next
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
                al = 180.0# * al / Pi
                ' Bearing residual in degrees, folded into ±180: computed 359.999 minus measured
                ' 0.001 gives 359.998, which becomes -0.002, or -7.2 seconds after scaling.
                V(i + ngc) = al - pvi(i).rad * 180.0# / Pi
                If Math.Abs(V(i + ngc)) > 180.0# Then
                    V(i + ngc) = V(i + ngc) - 360.0# * Math.Sign(V(i + ngc))
                End If
                V(i + ngc) = V(i + ngc) * 3600.0#
            Next
        End If
        ProgressBar1.Value = 50
        mo = 0
        For i = 0 To ngoc + ncanh + npvi - 1
            mo = mo + P(i) * V(i) * V(i)
        Next i
        ' The redundancy (observations minus nxd) must be positive for mo; otherwise mo is left as
        ' the raw weighted sum.
        If ngoc + ncanh + npvi <= nxd Then
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
            Coloi = True
        Else
            mo = Math.Sqrt(mo / (ngoc + ncanh + npvi - nxd))
        End If
    End Sub
    ''' <summary>
    ''' Takes the first point whose name matches. An unmatched name leaves that index at its earlier
    ''' value.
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
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same lookup as tgp, for the two ends of a line.
    ''' </summary>
    Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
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
    ''' Puts the point at distance s along direction al, measured from the X axis toward Y, into xi
    ''' and yi.
    ''' </summary>
    Private Sub tdt(ByRef xb As Double, ByRef yb As Double, ByRef al As Double, ByRef s As Double)
        xi = xb + s * Math.Cos(al)
        yi = yb + s * Math.Sin(al)
    End Sub
    Private Sub ght(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef goctrai As Double, ByRef gocphai As Double)
        ' Cotangent form of intersection: xa and ya are weighted by cot(gocphai), xb and yb by
        ' cot(goctrai). A zero cotangent sum makes Double division yield infinity or NaN, not an
        ' exception.
        xi = (xa / Math.Tan(gocphai) + xb / Math.Tan(goctrai) + (yb - ya)) / (1.0# / Math.Tan(goctrai) + 1.0# / Math.Tan(gocphai))
        yi = (ya / Math.Tan(gocphai) + yb / Math.Tan(goctrai) - (xb - xa)) / (1.0# / Math.Tan(goctrai) + 1.0# / Math.Tan(gocphai))
    End Sub
    Private Sub ghn(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef Xc As Double, ByRef Yc As Double, ByRef goctrai As Double, ByRef gocphai As Double)
        ' Math.Atan returns only (-π/2, π/2). Tan has period π, so the two lines used next are the
        ' same either way.
        al = Math.Atan(((yb - ya) / Math.Tan(goctrai) + (ya - Yc) / Math.Tan(goctrai + gocphai) + (Xc - xb)) / _
          ((xb - xa) / Math.Tan(goctrai) + (xa - Xc) / Math.Tan(goctrai + gocphai) - (Yc - yb)))
        xi = (xb * Math.Tan(al + goctrai) - xa * Math.Tan(al) - (yb - ya)) / (Math.Tan(al + goctrai) - Math.Tan(al))
        yi = (xi - xa) * Math.Tan(al) + ya
    End Sub
    Private Sub ghc(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef sa As Double, ByRef sb As Double, ByRef ten1 As String, ByRef ten2 As String, ByRef Ten3 As String)
        On Error GoTo LLoi
        dx = xb - xa
        dy = yb - ya
        s = Math.Sqrt(dx * dx + dy * dy)
        al = alfa(dx, dy)
        Dim l, e As Double
        ' l is the foot of the perpendicular from the new point along A→B. With A(0,0), B(10,0),
        ' sa = 6 and sb = 8: l = (36 - 64 + 100)/20 = 3.6.
        l = (sa * sa - sb * sb + s * s) / (2.0# * s)
        ' e is the perpendicular offset, √(36 - 12.96) = 4.8 in that example. It is NaN when the
        ' two circles do not meet, or when s = 0.
        e = Math.Sqrt(sa * sa - l * l)
        If Double.IsNaN(e) Then GoTo LLoi
        Dim ViTrai As New frmTraiPhai
        ViTrai.Text = "Đứng tại điểm " + Trim(ten1) + " nhìn về điểm " + Trim(ten2) + " điểm " + Trim(Ten3) + " ở bên trái hay bên phải?"
        ViTrai.ShowDialog()
        ViTrai.Dispose()
        ' If TraiPhai is neither 1 nor 2, xi and yi keep their previous values. The dialog is CalviMex's
        ' and sets CalviMex's TraiPhai.
        If CalviMex.mdString.TraiPhai = 1 Then
            ' Taking al = 0 in the example, choice 1 gives (3.6, -4.8) and choice 2 gives (3.6,
            ' 4.8).
            xi = xa + l * Math.Cos(al) + e * Math.Sin(al)
            yi = ya + l * Math.Sin(al) - e * Math.Cos(al)
        End If
        If CalviMex.mdString.TraiPhai = 2 Then
            xi = xa + l * Math.Cos(al) - e * Math.Sin(al)
            yi = ya + l * Math.Sin(al) + e * Math.Cos(al)
        End If
        Exit Sub
' Also reached through On Error from any runtime error above, including one raised by the dialog.
LLoi:   MsgBox("Bạn xác định sai vị trí điểm, đề nghị kiểm tra lại. ", MsgBoxStyle.Critical, "Thông báo")
        Coloi = True
    End Sub

    Private Sub DoHinhLuoi()
        Dim a As Short
        On Error Resume Next
        ' dohinh is 1-based; element 0 stays unused, and ndohinh always equals its upper bound.
        ReDim dohinh(0)
        ndohinh = 0
        ' Distance lines are added without any duplicate check.
        If ncanh <> 0 Then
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
            ' Vẽ đồ hình lưới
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
                a = 0
                For j = 1 To ndohinh
                    ' And binds tighter than Or, so a line counts as present in either direction.
                    If ig = dohinh(j).id And it = dohinh(j).ic Or _
                       ig = dohinh(j).ic And it = dohinh(j).id Then
                        a = 1
                        Exit For
                    End If
                Next j
                If a = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).id = ig
                    dohinh(ndohinh).ic = it
                End If
                a = 0
                For j = 1 To ndohinh
                    If ig = dohinh(j).id And ip = dohinh(j).ic Or _
                       ig = dohinh(j).ic And ip = dohinh(j).id Then
                        a = 1
                        Exit For
                    End If
                Next j
                If a = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).id = ig
                    dohinh(ndohinh).ic = ip
                End If
            End If
        Next ii
        For i = 1 To ndohinh
            ' ma is 1 only when neither end is among the first sdm points, the ones corrected by
            ' the adjustment.
            If dohinh(i).id >= sdm And dohinh(i).ic >= sdm Then
                dohinh(i).ma = 1
            Else
                dohinh(i).ma = 0
            End If
        Next

    End Sub

End Class
