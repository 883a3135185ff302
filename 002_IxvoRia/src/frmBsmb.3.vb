' Builds approximate coordinates and least-squares observation equations for a survey network of
' points (diem), measured angles (goc), distances (canh) and azimuths (pvi), in which points
' indexed below sdm are unknown and higher indices are fixed. Approximate coordinates come either
' from chaining triangles of angles or from running an angle-and-distance route between two fixed
' points and rotating it onto them. The flag ma marks points whose coordinates are set, and both
' methods read and write it. hcg, hcc and hcpv each leave one linearised row in the sparse buffers
' a/ia, starting at slot io. Sapxep must then order that row before ptc adds it into the packed
' normal matrix R. tuongho reads back a block of R to get distance and bearing variance factors
' between two points.
Imports System.Math
Imports mdTopo
Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form
#Region " Khai bao bien "
#End Region
    ''' <summary>
    ''' Repeatedly fixes any triangle in which exactly two corners have coordinates, placing the
    ''' third corner from two angles (ght) or from three points (ghn). Results come back in xi, yi.
    ''' </summary>
    Private Sub Tinhtoadoluoidogoc()
        ' e counts placed points, starting at 1. The loop stops once e reaches sdm, or after sdm+1
        ' sweeps when no more triangles can be closed.
        Dim e As Integer = 1
        Dim m As Integer = 0
        Do
            m = m + 1
            For ii = 0 To ngoc - 1
                jt = goc(ii).it
                jg = goc(ii).ig
                jp = goc(ii).ip
                If diem(jt).ma + diem(jg).ma + diem(jp).ma = 2 Then
                    ' Back point unknown, station and forward point known: the second base angle
                    ' is the one measured at jp from jg to jt.
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xa = diem(jg).X
                        ya = diem(jg).Y
                        xb = diem(jp).X
                        yb = diem(jp).Y
                        goctrai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it
                            ig = goc(jj).ig
                            ip = goc(jj).ip
                            If it = jg And ig = jp And ip = jt Then
                                gocphai = goc(jj).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi
                                diem(jt).Y = yi
                                diem(jt).ma = 1
                                ' Forcing jj to ngoc ends the inner search at the first matching
                                ' angle.
                                jj = ngoc
                                e = e + 1
                            End If
                        Next jj
                    End If
                    ' Same case, tried only when the first search found nothing, since that search
                    ' sets ma to 1. Here the angle at jt is used instead, and the base angle at jp
                    ' comes from the triangle sum, PI minus the other two.
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xa = diem(jg).X
                        ya = diem(jg).Y
                        xb = diem(jp).X
                        yb = diem(jp).Y
                        goctrai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it
                            ig = goc(jj).ig
                            ip = goc(jj).ip
                            If it = jp And ig = jt And ip = jg Then
                                gocphai = PI - goc(jj).rad - goc(ii).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi
                                diem(jt).Y = yi
                                diem(jt).ma = 1
                                jj = ngoc
                                e = e + 1
                            End If
                        Next jj
                    End If
                    ' Forward point unknown: the base angle at jt is derived from the triangle
                    ' sum, using the angle measured at jp.
                    If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                        xa = diem(jt).X
                        ya = diem(jt).Y
                        xb = diem(jg).X
                        yb = diem(jg).Y
                        gocphai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it
                            ig = goc(jj).ig
                            ip = goc(jj).ip
                            If it = jg And ig = jp And ip = jt Then
                                goctrai = PI - goc(jj).rad - goc(ii).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jp).X = xi
                                diem(jp).Y = yi
                                diem(jp).ma = 1
                                jj = ngoc
                                e = e + 1
                            End If
                        Next jj
                    End If
                End If
            Next ii
            ' Second sweep handles an unknown station: two angles at jg toward three known points
            ' give its position through ghn.
            For ii = 0 To ngoc - 1
                jt = goc(ii).it
                jg = goc(ii).ig
                jp = goc(ii).ip
                If diem(jt).ma + diem(jg).ma + diem(jp).ma = 2 Then
                    If diem(jt).ma = 1 And diem(jg).ma = 0 And diem(jp).ma = 1 Then
                        xa = diem(jt).X
                        ya = diem(jt).Y
                        xb = diem(jp).X
                        yb = diem(jp).Y
                        goctrai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it
                            ig = goc(jj).ig
                            ip = goc(jj).ip
                            If it = jp And ig = jg And diem(ip).ma = 1 Then
                                Xc = diem(ip).X
                                Yc = diem(ip).Y
                                gocphai = goc(jj).rad
                                ghn(xa, ya, xb, yb, Xc, Yc, goctrai, gocphai)
                                diem(jg).X = xi
                                diem(jg).Y = yi
                                diem(jg).ma = 1
                                jj = ngoc
                                e = e + 1
                            End If
                        Next jj
                    End If
                End If
            Next ii
        Loop While e < sdm And m <= sdm
        ' Clears the flag on unknown points only, so fixed points stay marked and later steps can
        ' reuse ma.
        For ii = 0 To sdm - 1
            diem(ii).ma = 0
        Next
    End Sub
    ''' <summary>
    ''' Traces a route of points from dd, following edges that have a measured angle at each turn,
    ''' and reports whether it ends at cc. The route is left in Tuyen(1..ntuyen).
    ''' </summary>
    Public Function Timtuyen(ByRef dd As Short, ByRef cc As Short) As Boolean
        Dim n1, n2, n3 As Short
        Dim it, ig, ip As Short
        ' The first leg must join dd to a neighbour where exactly one end is flagged. If no such
        ' edge exists, n1 and n2 stay 0 and ntuyen is not reset.
        For i = 0 To ncanh - 1
            id = canh(i).id
            ic = canh(i).ic
            If diem(id).ma + diem(ic).ma = 1 Then
                If id = dd Then
                    n1 = id
                    n2 = ic
                    Tuyen(1) = n1
                    Tuyen(2) = n2
                    ntuyen = 2
                    Exit For
                ElseIf ic = dd Then
                    n1 = ic
                    n2 = id
                    Tuyen(1) = n1
                    Tuyen(2) = n2
                    ntuyen = 2
                    Exit For
                End If
            End If
        Next
        ' Extends while the route end is an unknown point, so reaching any fixed point (index sdm
        ' or more) stops the walk.
        Do While n2 < sdm
            n3 = n2
            For i = 0 To ncanh - 1
                id = canh(i).id
                ic = canh(i).ic
                If id = n2 Then
                    For j = 0 To ngoc - 1
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        ' An edge from n2 is accepted only if an angle is measured at n2 between
                        ' the previous point and the edge's far end, in either direction.
                        If ig = n2 And it = n1 And ip = ic Or _
                            ig = n2 And it = ic And ip = n1 Then
                            ntuyen = ntuyen + 1
                            Tuyen(ntuyen) = ic
                            n1 = id
                            n2 = ic
                            ' Setting i to ncanh ends the edge scan after one leg is added.
                            i = ncanh
                            Exit For
                        End If
                    Next
                End If
                If ic = n2 Then
                    For j = 0 To ngoc - 1
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        If ig = n2 And it = n1 And ip = id Or _
                            ig = n2 And it = id And ip = n1 Then
                            ntuyen = ntuyen + 1
                            Tuyen(ntuyen) = id
                            n1 = ic
                            n2 = id
                            i = ncanh
                            Exit For
                        End If
                    Next
                End If
            Next
            ' A pass that adds no leg ends the search: the route goes no further.
            If n2 = n3 Then Exit Do
        Loop
        If n2 = cc Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Computes traverse coordinates between fixed points dd and cc without a known starting
    ''' bearing. Pass 1 runs the route with bearing 0 and finds where it ends. Pass 2 reruns it
    ''' rotated so that the end lands on the bearing toward cc.
    ''' </summary>
    Private Sub TinhToaDoTuyen(ByRef dd As Short, ByRef cc As Short)
        ' Runs only when the second route point is unknown, and returns at once if every route
        ' point is already flagged.
        If Tuyen(2) < sdm Then
            jj = 0
            For i = 1 To ntuyen
                If diem(Tuyen(i)).ma = 1 Then jj = jj + 1
            Next
            If jj = ntuyen Then Exit Sub
            al = 0
            dx = diem(cc).X - diem(dd).X
            dy = diem(cc).Y - diem(dd).Y
            Dim a0 As Double = alfa(dx, dy)
            ' jj now counts passes. Only pass 2 flags points and adds to the shared counter m.
            For jj = 1 To 2
                For j = 0 To ncanh - 1
                    id = canh(j).id
                    ic = canh(j).ic
                    If Tuyen(1) = id And Tuyen(2) = ic Or Tuyen(1) = ic And Tuyen(2) = id Then
                        s = canh(j).s
                        Exit For
                    End If
                Next
                ' The first leg uses the current bearing al directly. Its length comes from
                ' whichever edge joins Tuyen(1) and Tuyen(2) in either order.
                diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Cos(al)
                diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Sin(al)
                If jj = 2 Then
                    diem(Tuyen(2)).ma = 1
                    m = m + 1
                End If
                For i = 2 To ntuyen - 1
                    'Sửa phương vị tuyến
                    For j = 0 To ngoc - 1
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        ' Angle measured from the back point to the forward point: the forward
                        ' bearing is the back bearing plus the angle plus PI, reduced once below
                        ' 2·PI.
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al += goc(j).rad + PI
                            If al >= PI + PI Then al = al - (PI + PI)
                            GoTo taolaitoado
                        End If
                        ' Angle stored the other way round, so it is subtracted instead.
                        If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + PI
                            If al >= PI + PI Then al = al - (PI + PI)
                            GoTo taolaitoado
                        End If
                    Next
taolaitoado:    'Tính lại toạ độ
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If Tuyen(i) = id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = id Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next
                    ' The last leg ends on cc, whose fixed coordinates must not be overwritten.
                    ' Its computed end goes to Xc, Yc instead.
                    If i < ntuyen - 1 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Sin(al)
                        If jj = 2 Then
                            diem(Tuyen(i + 1)).ma = 1
                            m = m + 1
                        End If
                    Else
                        Xc = diem(Tuyen(i)).X + s * Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Sin(al)
                    End If
                Next
                ' Rotation between the true bearing dd→cc and the trial end. For example, a0 = 10°
                ' and a1 = 350° give −340°, wrapped to 20°, which becomes the starting bearing of
                ' pass 2.
                If jj = 1 Then
                    dx = Xc - diem(dd).X
                    dy = Yc - diem(dd).Y
                    Dim a1 As Double = alfa(dx, dy)
                    al = a0 - a1
                    If al < 0 Then al = al + (PI + PI)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Forms the observation row of angle i at station ig from back point it to forward point ip,
    ''' with weight 1/mb² stored in P(i). If mb is not positive, Po keeps its previous value.
    ''' </summary>
    Private Sub hcg(ByRef it As Short, ByRef ig As Short, ByRef ip As Short)
        ReDim ia(7)
        Dim st1, st2, a1, a2, gp As Double
        If mb > 0 Then Po = 1 / (mb * mb)
        P(i) = Po
        dxt = diem(it).X - diem(ig).X
        dyt = diem(it).Y - diem(ig).Y
        alfaT = alfa(dxt, dyt)
        dxp = diem(ip).X - diem(ig).X
        dyp = diem(ip).Y - diem(ig).Y
        alfaP = alfa(dxp, dyp)
        ' Computed angle is the forward bearing minus the back bearing, wrapped into 0..2·PI.
        gp = alfaP - alfaT
        If gp < 0 Then gp = PI + PI + gp
        io = 6
        ' Free term is computed minus measured angle, turned from radians into arc-seconds by
        ' 648000/PI, which is 180·3600/PI.
        a(io) = (gp - goc(i).rad) * 648000 / PI
        ' Column 2·sdm lies after all 2·sdm coordinate columns, so the free term sorts last.
        ia(io) = 2 * sdm
        st = dxt * dxt + dyt * dyt
        sp = dxp * dxp + dyp * dyp
        st1 = ro * dyt / st
        st2 = ro * dyp / sp
        a1 = -ro * dxt / st
        a2 = -ro * dxp / sp
        ' Only unknown points get X/Y columns (2·index, 2·index+1), filled downward from slot 4.
        ' io ends at the first used slot. The station's coefficients are the difference of the two
        ' direction gradients.
        If it < sdm Then
            io -= 2
            a(io) = st1
            a(io + 1) = a1
            ia(io) = 2 * it
            ia(io + 1) = ia(io) + 1
        End If
        If ig < sdm Then
            io -= 2
            a(io) = st2 - st1
            a(io + 1) = a2 - a1
            ia(io) = 2 * ig
            ia(io + 1) = ia(io) + 1
        End If
        If ip < sdm Then
            io -= 2
            a(io) = -st2
            a(io + 1) = -a2
            ia(io) = 2 * ip
            ia(io + 1) = ia(io) + 1
        End If
    End Sub
    ''' <summary>
    ''' Forms the row of distance i between id and ic: the free term is computed minus measured
    ''' length, and the coefficients are the direction cosines.
    ''' </summary>
    Private Sub hcc(ByRef id As Short, ByRef ic As Short)
        ReDim ia(7)
        dx = diem(ic).X - diem(id).X
        dy = diem(ic).Y - diem(id).Y
        s = dx * dx + dy * dy
        s = Sqrt(s)
        Dim cos1, sin1 As Double
        cos1 = dx / s
        sin1 = dy / s
        ' Quadratic model in millimetres. With a = 2, b = 2 and s = 1000: σ = sqrt(4 + 4) ≈ 2.83,
        ' so the weight is 1e6/8 = 125000.
        If CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" And (msa * msa + msb * msb) <> 0 Then
            Po = Sqrt(msa * msa + msb * msb * canh(i).s * canh(i).s / 1000000)
            Po = 1000000 / (Po * Po)
            P(i + ngoc) = Po
        End If
        ' Linear model in metres. With the same numbers: σ = 0.002 + 0.002 = 0.004, so the weight
        ' is 1/0.000016 = 62500. If neither text matches, or both errors are zero, P is not set.
        If CboSSCanh.Text = "mD=+/-(a+b.ppm)" And (msa * msa + msb * msb) <> 0 Then
            Po = msa / 1000 + msb * canh(i).s / 1000000
            Po = 1 / (Po * Po)
            P(i + ngoc) = Po
        End If
        io = 6
        a(io) = s - canh(i).s
        ia(io) = 2 * sdm
        If id < sdm Then
            io -= 2
            a(io) = -cos1
            a(io + 1) = -sin1
            ia(io) = 2 * id
            ia(io + 1) = ia(io) + 1
        End If
        If ic < sdm Then
            io -= 2
            a(io) = cos1
            a(io + 1) = sin1
            ia(io) = 2 * ic
            ia(io + 1) = ia(io) + 1
        End If
    End Sub
    ''' <summary>
    ''' Forms the row of azimuth i from id to ic, with weight 1/ma² stored after the first ngc
    ''' entries of P.
    ''' </summary>
    Private Sub hcpv(ByRef id As Short, ByRef ic As Short)
        ReDim ia(7)
        Dim cos1, sin1 As Double
        If ma > 0 Then Po = 1 / (ma * ma)
        P(i + ngc) = Po
        dx = diem(ic).X - diem(id).X
        dy = diem(ic).Y - diem(id).Y
        al = alfa(dx, dy)
        al = 180 * al / PI
        s = dx * dx + dy * dy
        cos1 = +ro * dy / s
        sin1 = -ro * dx / s
        io = 6
        a(io) = al - pvi(i).rad * 180 / PI
        ia(io) = 2 * sdm
        ' Brings the degree difference into −180..180 before scaling to seconds. For example,
        ' computed 359.9° against measured 0.1° gives 359.8, then −0.2, then −720″.
        If Abs(a(io)) > 180 Then a(io) = a(io) - 360 * Math.Sign(a(io))
        a(io) = a(io) * 3600
        If id < sdm Then
            io -= 2
            a(io) = cos1
            a(io + 1) = sin1
            ia(io) = 2 * id
            ia(io + 1) = ia(io) + 1
        End If
        If ic < sdm Then
            io -= 2
            a(io) = -cos1
            a(io + 1) = -sin1
            ia(io) = 2 * ic
            ia(io + 1) = ia(io) + 1
        End If
    End Sub
    ''' <summary>
    ''' Selection sort of slots io..5 by column index, moving the coefficients along. Slot 6, the
    ''' free term, stays put because its column 2·sdm is already the largest.
    ''' </summary>
    Private Sub Sapxep(ByVal io As Short)
        Dim tga As Double
        Dim tgia As Short
        For ii = io To 4
            imin = ii
            For jj = ii + 1 To 5
                If ia(jj) < ia(imin) Then imin = jj
            Next jj
            tgia = ia(imin) : tga = a(imin)
            ia(imin) = ia(ii) : a(imin) = a(ii)
            ia(ii) = tgia : a(ii) = tga
        Next ii
    End Sub
    ''' <summary>
    ''' For two points, reads their block of R into L and returns variance factors of their distance
    ''' (fs) and bearing (Fa) as gᵀLg. It also adds the distance to stb.
    ''' </summary>
    Private Sub tuongho(ByRef id As Short, ByRef ic As Short)
        Dim a1, b1, g(4), L(10) As Double
        io = 1
        j = id : k = ic
        ' Swaps so that j is the lower index. g(0..1) then belong to j and g(2..3) to k, matching
        ' the layout of L.
        If j > k Then ii = j : j = k : k = ii
        ' L packs the block by columns: L(0..2) cover x_j and y_j, L(3..5) add column x_k, and
        ' L(6..9) add column y_k. The k columns exist only when k is unknown, in which case io
        ' becomes 3.
        L(0) = R(2 * j + ir(2 * j))
        L(1) = R(2 * j + ir(2 * j + 1))
        L(2) = R(2 * j + 1 + ir(2 * j + 1))
        If k < sdm Then
            L(3) = R(2 * j + ir(2 * k))
            L(4) = R(2 * j + 1 + ir(2 * k))
            L(5) = R(2 * k + ir(2 * k))
            L(6) = R(2 * j + ir(2 * k + 1))
            L(7) = R(2 * j + 1 + ir(2 * k + 1))
            L(8) = R(2 * k + ir(2 * k + 1))
            L(9) = R(2 * k + 1 + ir(2 * k + 1))
            io = 3
        End If
        dx = diem(ic).X - diem(id).X
        dy = diem(ic).Y - diem(id).Y
        s = dx * dx + dy * dy
        s = Sqrt(s)
        stb += s
        a1 = dx / s
        b1 = dy / s
        For j = 0 To io
            g(j) = 0
        Next j
        If id < ic Then
            g(0) = -a1 : g(1) = -b1
            If ic < sdm Then
                g(2) = a1 : g(3) = b1
            End If
        End If
        If id > ic Then
            If id < sdm Then
                g(2) = -a1 : g(3) = -b1
            End If
            g(0) = a1 : g(1) = b1
        End If
        fs = 0
        For j = 0 To io
            For k = 0 To io
                If j >= k Then
                    ' Only the upper half is stored, so the lower index is always used as the row
                    ' when reading L.
                    fs += g(j) * g(k) * L(k + ir(j))
                Else
                    fs += g(j) * g(k) * L(j + ir(k))
                End If
            Next
        Next
        al = alfa(dx, dy)
        al = 180 * al / PI
        ' Splits the bearing into degrees, minutes and seconds. For example, 123.456° gives 123,
        ' 27 and 21.6.
        de = Fix(al) : mi = Fix((al - de) * 60) : se = ((al - de) * 60 - mi) * 60
        ' From here s holds the squared distance, which the bearing gradient ro·dy/s² needs.
        s = s * s
        a1 = ro * dy / s
        b1 = -ro * dx / s
        For j = 0 To io
            g(j) = 0
        Next j
        If id < ic Then
            g(0) = a1 : g(1) = b1
            If ic < sdm Then
                g(2) = -a1 : g(3) = -b1
            End If
        End If
        If id > ic Then
            If id < sdm Then
                g(2) = a1 : g(3) = b1
            End If
            g(0) = -a1 : g(1) = -b1
        End If
        Fa = 0
        For j = 0 To io
            For k = 0 To io
                If j >= k Then
                    Fa += g(j) * g(k) * L(k + ir(j))
                Else
                    Fa += g(j) * g(k) * L(j + ir(k))
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Adds the current weighted row into R as a·Po·aᵀ, including the free-term column. It needs
    ''' Sapxep first, so that ia(jj) ≥ ia(ii) and every product lands in the stored upper triangle
    ''' addressed by ir.
    ''' </summary>
    Private Sub ptc()
        For ii = io To 5
            Dim t As Double = a(ii) * Po
            For jj = ii To 6
                R(ia(ii) + ir(ia(jj))) += t * a(jj)
            Next jj
        Next ii
    End Sub
End Class
