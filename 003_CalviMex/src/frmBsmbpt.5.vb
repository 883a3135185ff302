' Gives the network's unknown points approximate coordinates, by intersecting triangles and by
' walking traverse routes, then builds linearised equations for angles, distances and azimuths and
' adds them into R. Points live in diem: indices below sdm are unknown, and ma flags which points
' have coordinates. Each of hcg, hcc and hcpv leaves its weight in Po, its coefficients in a and
' its column numbers in ia, from slot io up to slot 6, with the misclosure in slot 6. Sapxep
' orders those slots and ptc accumulates them. tuongho combines a block of R for two points into
' terms for their distance and azimuth.
Imports System.Math

Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form

    'Khai bao thi cong
    ''' <summary>
    ''' Approximate coordinates by repeated intersection. A triangle of angles with exactly one
    ''' unknown vertex (ma sum 2) is solved, and that vertex is flagged ma = 1. Stops when d reaches
    ''' sdm or after sdm + 1 passes.
    ''' </summary>
    Private Sub Tinhtoadoluoidogoc()
        'Tinh toa do luoi
        Dim d As Integer = 1, l As Integer = 0
        ' d starts at 1 and rises by one per solved vertex; l counts passes.
        Do
            l += 1
            ' The first sweep takes triangles with one unknown vertex, two known points and two
            ' angles; ght gets those and its result is read back from xi, yi.
            For ii = 0 To ngoc - 1
                jt = goc(ii).it : jg = goc(ii).ig : jp = goc(ii).ip
                If (diem(jt).ma + diem(jg).ma + diem(jp).ma = 2) Then
                    'Giao hem Pr Pr
                    If (diem(jt).ma = 0) And (diem(jg).ma = 1) And (diem(jp).ma = 1) Then
                        xa = diem(jg).X : ya = diem(jg).Y
                        xb = diem(jp).X : yb = diem(jp).Y
                        goctrai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it : ig = goc(jj).ig : ip = goc(jj).ip
                            If (it = jg) And (ig = jp) And (ip = jt) Then
                                gocphai = goc(jj).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi : diem(jt).Y = yi : diem(jt).ma = 1
                                jj = ngoc : d += 1
                            End If
                        Next
                    End If
                    'Giao hem Ng Ng Bd'
                    If (diem(jt).ma = 0) And (diem(jg).ma = 1) And (diem(jp).ma = 1) Then
                        xa = diem(jg).X : ya = diem(jg).Y
                        xb = diem(jp).X : yb = diem(jp).Y
                        goctrai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it : ig = goc(jj).ig : ip = goc(jj).ip
                            If (it = jp) And (ig = jt) And (ip = jg) Then
                                gocphai = Pi - goc(jj).rad - goc(ii).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi : diem(jt).Y = yi : diem(jt).ma = 1
                                jj = ngoc : d += 1
                            End If
                        Next
                    End If
                    'Giao hem Bd Bd Pr
                    If (diem(jt).ma = 1) And (diem(jg).ma = 1) And (diem(jp).ma = 0) Then
                        xa = diem(jt).X : ya = diem(jt).Y
                        xb = diem(jg).X : yb = diem(jg).Y  '14.4.2011
                        gocphai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it : ig = goc(jj).ig : ip = goc(jj).ip
                            If (it = jg) And (ig = jp) And (ip = jt) Then
                                goctrai = Pi - goc(jj).rad - goc(ii).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jp).X = xi : diem(jp).Y = yi : diem(jp).ma = 1
                                jj = ngoc : d += 1
                            End If
                        Next
                    End If
                End If
            Next
            ' The second sweep handles an unknown station jg with an angle between known jt and
            ' jp; a second angle at jg toward a known ip lets ghn place jg from three known
            ' points.
            For ii = 0 To ngoc - 1
                jt = goc(ii).it : jg = goc(ii).ig : jp = goc(ii).ip
                If (diem(jt).ma + diem(jg).ma + diem(jp).ma = 2) Then
                    'Giao thuan
                    If (diem(jt).ma = 1) And (diem(jg).ma = 0) And (diem(jp).ma = 1) Then
                        xa = diem(jt).X : ya = diem(jt).Y
                        xb = diem(jp).X : yb = diem(jp).Y
                        goctrai = goc(ii).rad
                        For jj = 0 To ngoc - 1
                            it = goc(jj).it : ig = goc(jj).ig : ip = goc(jj).ip
                            If (it = jp) And (ig = jg) And (diem(ip).ma = 1) Then
                                Xc = diem(ip).X : Yc = diem(ip).Y : gocphai = goc(jj).rad
                                ghn(xa, ya, xb, yb, Xc, Yc, goctrai, gocphai)
                                diem(jg).X = xi : diem(jg).Y = yi : diem(jg).ma = 1
                                jj = ngoc : d += 1
                            End If
                        Next
                    End If
                End If
            Next
        Loop While ((d < sdm) And (l <= sdm))
        ' Only indices below sdm are cleared, so the points from sdm up keep their flags for
        ' Timtuyen.
        For ii = 0 To sdm - 1
            diem(ii).ma = 0
        Next
    End Sub
    ''' <summary>
    ''' Builds a route in Tuyen from dd: an edge from dd whose other end has the other flag value,
    ''' then steps along edges joined by an angle at the current end, until the end index reaches
    ''' sdm or a pass adds nothing. Returns True only when that end is cc.
    ''' </summary>
    Public Function Timtuyen(ByRef dd As Short, ByRef cc As Short) As Boolean
        Dim b, d, b0 As Short
        Dim it, ig, ip As Short
        For i = 0 To ncanh - 1
            id = canh(i).id : ic = canh(i).ic
            ' Exactly one endpoint of the edge is flagged.
            If (diem(id).ma + diem(ic).ma) = 1 Then
                If id = dd Then
                    d = id : b = ic : Tuyen(1) = d : Tuyen(2) = b : ntuyen = 2 : Exit For
                End If
                If ic = dd Then
                    d = ic : b = id : Tuyen(1) = d : Tuyen(2) = b : ntuyen = 2 : Exit For
                End If
            End If
        Next
        Do While b < sdm
            b0 = b
            For i = 0 To ncanh - 1 'Timj tuyen cho den khi gap toa do
                id = canh(i).id : ic = canh(i).ic
                ' Stepping from b needs an angle at b joining previous point d and the edge's far
                ' end, in either order; d = id makes the old end the new previous point, and i =
                ' ncanh ends the scan after one step.
                If id = b Then
                    For j = 0 To ngoc - 1
                        it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                        If ((ig = b) And (it = d) And (ip = ic)) Or ((ig = b) And (it = ic) And (ip = d)) Then
                            ntuyen += 1 : Tuyen(ntuyen) = ic : d = id : b = ic
                            i = ncanh
                            Exit For
                        End If
                    Next
                End If
                If ic = b Then
                    For j = 0 To ngoc - 1
                        it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                        If ((ig = b) And (it = d) And (ip = id)) Or ((ig = b) And (it = id) And (ip = d)) Then
                            ntuyen += 1 : Tuyen(ntuyen) = id : d = ic : b = id
                            i = ncanh
                            Exit For
                        End If
                    Next
                End If
            Next
            ' A pass that adds no edge would repeat for ever: the route ends here, unclosed.
            If b = b0 Then Exit Do
        Loop
        If b = cc Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Pass 1 runs the route from Tuyen(1) with start bearing 0 and keeps the far end only in Xc,
    ''' Yc; comparing dd→Xc,Yc with the known bearing dd→cc gives the start bearing for pass 2,
    ''' which writes and flags the points. Only orientation is fitted; edge lengths stay as stored.
    ''' </summary>
    Private Sub TinhToaDoTuyen(ByRef dd As Short, ByRef cc As Short)
        Dim b, d As Double
        If Tuyen(2) < sdm Then
            jj = 0
            For i = 1 To ntuyen
                If diem(Tuyen(i)).ma = 1 Then jj += 1
            Next
            If jj = ntuyen Then Exit Sub
            al = 0.0#
            dx = diem(cc).X - diem(dd).X : dy = diem(cc).Y - diem(dd).Y
            b = alfa(dx, dy)
            'Tim ra huong hien tai cho den huong tuong ung voi toa do cuoi tuyen (goc trai)
            For jj = 1 To 2
                'Tim canh trong tuyen ban dau
                For j = 0 To ncanh - 1
                    id = canh(j).id : ic = canh(j).ic
                    If ((Tuyen(1) = id) And (Tuyen(2) = ic)) Or ((Tuyen(1) = ic) And (Tuyen(2) = id)) Then
                        s = canh(j).s
                        Exit For
                    End If
                Next
                diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Cos(al)
                diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Sin(al)
                ' In a single-line If every statement after Then is conditional, so m counts only
                ' points fixed in pass 2.
                If jj = 2 Then diem(Tuyen(2)).ma = 1 : m += 1
                For i = 2 To ntuyen - 1
                    For j = 0 To ngoc - 1
                        it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                        ' Next bearing is the back bearing al + Pi turned by the angle, added when
                        ' stored previous-to-next and subtracted when stored reversed; e.g. al =
                        ' 0.5 with 2.0 rad gives 5.64, and values from 2π up wrap down.
                        If (it = Tuyen(i - 1)) And (ig = Tuyen(i)) And (ip = Tuyen(i + 1)) Then
                            al = (al + goc(j).rad) + Pi
                            If al >= 6.28318530717958 Then al -= 6.28318530717958
                            GoTo line2
                        End If
                        If (it = Tuyen(i + 1)) And (ig = Tuyen(i)) And (ip = Tuyen(i - 1)) Then
                            al = al - goc(j).rad + Pi
                            If al >= 6.28318530717958 Then al -= 6.28318530717958
                            GoTo line2
                        End If
                    Next
line2:
                    'Tim canh trong tuyen
                    For j = 0 To ncanh - 1
                        id = canh(j).id : ic = canh(j).ic
                        If ((Tuyen(i) = id) And (Tuyen(i + 1) = ic)) Or ((Tuyen(i) = ic) And (Tuyen(i + 1) = id)) Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next
                    ' The last edge ends at the known point, so its computed position goes only to
                    ' Xc, Yc and never over stored coordinates.
                    If i < (ntuyen - 1) Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Sin(al)
                        If jj = 2 Then diem(Tuyen(i + 1)).ma = 1 : m += 1
                    Else
                        Xc = diem(Tuyen(i)).X + s * Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Sin(al)
                    End If
                Next
                ' A constant added to the start bearing turns every later bearing equally, so al =
                ' b - d rotates the route onto dd→cc; e.g. b = 1.0, d = 0.3 gives 0.7, while b =
                ' 0.3, d = 1.0 gives -0.7 + 2π ≈ 5.58.
                If jj = 1 Then
                    dx = Xc - diem(dd).X : dy = Yc - diem(dd).Y : d = alfa(dx, dy)
                    al = b - d : If al < 0.0# Then al += 6.28318530717958
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Equation for angle goc(i) at ig from it to ip, using the shared index i; weight 1/mb² goes
    ''' to P(i), and with mb = 0 the previous Po is reused.
    ''' </summary>
    Private Sub hcg(ByRef it As Short, ByRef ig As Short, ByRef ip As Short)
        ReDim ia(7)
        Dim tgt, tgp, gd, ha, hb As Double
        If mb > 0 Then Po = 1 / (mb * mb)
        P(i) = Po
        dxt = diem(it).X - diem(ig).X : dyt = diem(it).Y - diem(ig).Y : alfaT = alfa(dxt, dyt)
        dxp = diem(ip).X - diem(ig).X : dyp = diem(ip).Y - diem(ig).Y : alfaP = alfa(dxp, dyp)
        ' Computed angle is forward direction minus back direction, lifted into 0..2π; slot 6 gets
        ' computed minus observed in seconds, 648000/Pi per radian, so 0.0001 rad gives about
        ' 20.63.
        gd = alfaP - alfaT : If gd < 0.0# Then gd = 6.28318530717958 + gd
        io = 6
        a(io) = (gd - goc(i).rad) * 648000.0# / Pi
        ' Column 2*sdm lies after the x, y columns 2p, 2p+1 of every unknown point p.
        ia(io) = 2 * sdm
        st = dxt * dxt + dyt * dyt : sp = dxp * dxp + dyp * dyp
        tgt = (ro * dyt) / st : tgp = (ro * dyp) / sp
        ha = (-ro * dxt) / st : hb = (-ro * dxp) / sp
        ' Pairs fill downward from slot 4, one per unknown vertex, so io ends at the lowest filled
        ' slot, e.g. 2 when two vertices are unknown; vertices from sdm up get no columns.
        If it < sdm Then
            io -= 2
            a(io) = tgt : a(io + 1) = ha
            ia(io) = 2 * it : ia(io + 1) = ia(io) + 1
        End If
        If ig < sdm Then
            io -= 2
            ' The station's terms are the forward direction's derivatives minus the back
            ' direction's.
            a(io) = tgp - tgt
            a(io + 1) = hb - ha
            ia(io) = 2 * ig : ia(io + 1) = ia(io) + 1
        End If
        If ip < sdm Then
            io -= 2
            a(io) = -tgp
            a(io + 1) = -hb
            ia(io) = 2 * ip : ia(io + 1) = ia(io) + 1
        End If
    End Sub
    ''' <summary>
    ''' Distance equation for canh(i): misclosure is computed minus stored length, and the
    ''' coefficients are the unit vector's components, negated at the start point.
    ''' </summary>
    Private Sub hcc(ByRef id As Short, ByRef ic As Short)
        ReDim ia(7)
        Dim ca, sa As Double
        dx = diem(ic).X - diem(id).X : dy = diem(ic).Y - diem(id).Y
        s = dx * dx + dy * dy : s = Sqrt(s)
        ca = dx / s : sa = dy / s
        ' With msa = 2, msb = 2 and a 1000 length, this formula gives sqrt(8) ≈ 2.83 and weight
        ' 125000, the next gives 0.004 and weight 62500; if neither text matches or both are zero,
        ' Po keeps its earlier value. Weights go after the ngoc angle weights.
        If (CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)") And ((msa * msa + msb * msb <> 0)) Then
            Po = Sqrt(msa * msa + ((msb * msb * canh(i).s * canh(i).s) / 1000000))
            Po = 1000000 / (Po * Po)
            P(i + ngoc) = Po
        End If
        If (CboSSCanh.Text = "mD=+/-(a+b.ppm)") And ((msa * msa + msb * msb <> 0)) Then
            Po = msa / 1000 + (msb * canh(i).s) / 1000000
            Po = 1.0# / (Po * Po)
            P(i + ngoc) = Po
        End If
        io = 6
        a(io) = s - canh(i).s
        ia(io) = 2 * sdm
        If id < sdm Then
            io -= 2
            a(io) = -ca : a(io + 1) = -sa
            ia(io) = 2 * id : ia(io + 1) = ia(io) + 1
        End If
        If ic < sdm Then
            io -= 2
            a(io) = ca : a(io + 1) = sa
            ia(io) = 2 * ic : ia(io + 1) = ia(io) + 1
        End If
    End Sub
    ''' <summary>
    ''' Azimuth equation for pvi(i), with weight 1/ma² stored in P(i + ngc).
    ''' </summary>
    Private Sub hcpv(ByRef id As Short, ByRef ic As Short)
        ReDim ia(7)
        Dim t1, t2 As Double
        If ma > 0 Then Po = 1.0# / (ma * ma)
        P(i + ngc) = Po
        dx = diem(ic).X - diem(id).X : dy = diem(ic).Y - diem(id).Y : al = alfa(dx, dy) : al = 180 * al / Pi : s = dx * dx + dy * dy
        t1 = (ro * dy) / s : t2 = -(ro * dx) / s
        io = 6
        a(io) = al - pvi(i).rad * 180 / Pi
        ia(io) = 2 * sdm
        ' Differences beyond 180 degrees are wrapped, e.g. 359.9 computed against 0.1 gives 359.8,
        ' then -0.2, then -720 seconds.
        If Abs(a(io)) > 180 Then a(io) = a(io) - 360 * Math.Sign(a(io))
        a(io) *= 3600
        If id < sdm Then
            io -= 2
            a(io) = t1 : a(io + 1) = t2
            ia(io) = 2 * id : ia(io + 1) = ia(io) + 1
        End If
        If ic < sdm Then
            io -= 2
            a(io) = -t1 : a(io + 1) = -t2
            ia(io) = 2 * ic : ia(io + 1) = ia(io) + 1
        End If
    End Sub
    ''' <summary>
    ''' Selection sort of slots io..5 by column, moving a with ia; slot 6 keeps column 2*sdm, the
    ''' largest, so ptc gets ia(ii) &lt;= ia(jj) whenever jj &gt;= ii.
    ''' </summary>
    Private Sub Sapxep(ByVal io As Short)
        Dim tda As Double : Dim tia As Short
        ii = io
        Do While ii <= 4
            imin = ii
            For jj = ii + 1 To 5
                If ia(jj) < ia(imin) Then imin = jj
            Next
            tia = ia(imin) : tda = a(imin) : ia(imin) = ia(ii) : a(imin) = a(ii)
            ia(ii) = tia : a(ii) = tda : ii += 1
        Loop
    End Sub
    ''' <summary>
    ''' Orders the pair as j &lt;= k, reads their block of R through ir into ff, then forms fs and
    ''' Fa as nQn with distance and azimuth derivatives; stb sums edge lengths.
    ''' </summary>
    Private Sub tuongho(ByRef id As Short, ByRef ic As Short)
        Dim ca, sa As Double
        Dim n(4) As Double : Dim ff(10) As Double
        io = 1 : j = id : k = ic
        If j > k Then ii = j : j = k : k = ii
        ' ff holds the block row by row: 0..2 for j's x and y, 3..5 for k's x row, 6..9 for k's y
        ' row.
        ff(0) = R(2 * j + ir(2 * j))
        ff(1) = R(2 * j + ir(2 * j + 1))
        ff(2) = R(2 * j + 1 + ir(2 * j + 1))
        ' When k is from sdm up it has no columns, so only j's three entries are used and io stays
        ' 1.
        If k < sdm Then
            ff(3) = R(2 * j + ir(2 * k))
            ff(4) = R(2 * j + 1 + ir(2 * k))
            ff(5) = R(2 * k + ir(2 * k))
            ff(6) = R(2 * j + ir(2 * k + 1))
            ff(7) = R(2 * j + 1 + ir(2 * k + 1))
            ff(8) = R(2 * k + ir(2 * k + 1))
            ff(9) = R(2 * k + 1 + ir(2 * k + 1)) : io = 3
        End If 'tuong ho Qx Qx va Qx Qy
        dx = diem(ic).X - diem(id).X : dy = diem(ic).Y - diem(id).Y 'Ma tran tuong ho
        s = dx * dx + dy * dy : s = Sqrt(s) : stb += s : ca = dx / s : sa = dy / s
        For j = 0 To io
            n(j) = 0.0#
        Next
        ' n(0..1) belong to j and n(2..3) to k, so signs follow which of id, ic is smaller.
        If id < ic Then
            n(0) = -ca : n(1) = -sa
            If ic < sdm Then n(2) = ca : n(3) = sa
        End If
        If id > ic Then
            If id < sdm Then n(2) = -ca : n(3) = -sa
            n(0) = ca : n(1) = sa
        End If
        fs = 0.0#
        For j = 0 To io
            For k = 0 To io
                If j >= k Then
                    fs += n(j) * n(k) * ff(k + ir(j))
                Else
                    fs += n(j) * n(k) * ff(j + ir(k))
                End If
            Next
        Next 'Tinh gio goc va do dai 168 de
        ' Splits the azimuth into degrees, minutes and seconds, e.g. 45.5125 gives 45, 30, 45; s
        ' is squared for the azimuth derivatives.
        al = alfa(dx, dy) : al = 180 * al / Pi : de = Fix(al) : mi = Fix((al - de) * 60) : se = ((al - de) * 60 - mi) * 60 : s *= s : ca = (ro * dy) / s : sa = -(ro * dx) / s 'de mi se
        'tuong ho h, k theo gio goc 166 de
        For j = 0 To io : n(j) = 0.0# : Next
        If id < ic Then
            n(0) = ca : n(1) = sa
            If ic < sdm Then n(2) = -ca : n(3) = -sa
        End If
        If id > ic Then
            If id < sdm Then n(2) = ca : n(3) = sa
            n(0) = -ca : n(1) = -sa
        End If
        Fa = 0.0#
        For j = 0 To io
            For k = 0 To io
                If j >= k Then
                    Fa += n(j) * n(k) * ff(k + ir(j))
                Else
                    Fa += n(j) * n(k) * ff(j + ir(k))
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Adds Po times every product a(ii)·a(jj) with jj &gt;= ii into R, the slot-6 products
    ''' included, using io, a, ia and Po as the equation builders left them.
    ''' </summary>
    Private Sub ptc()
        For ii = io To 5
            Dim b As Double = a(ii) * Po 'Nhan hang thu qj voi trong so tuong ung
            For jj = ii To 6
                R(ia(ii) + ir(ia(jj))) += b * a(jj)
            Next
        Next
    End Sub
End Class
