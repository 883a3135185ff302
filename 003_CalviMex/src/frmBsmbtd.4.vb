' Computes approximate coordinates for network points whose ma flag is 0, working outward from
' points already flagged 1 through measured edges (canh), angles (goc) and directions (pvi). Each
' pass from DauCD2 tries these rules in order: placement by angle and edge, by direction and edge,
' by direction scaled against edge 0, two-angle intersection through ght, a three-point solution
' through ghn, and, once passes exceed sdm, distance intersection through ghc. Helper results are
' read back from xi and yi. Point indices are read from id, ic, it, ig and ip after dc and tgp
' calls, so they are copied into jd, jc, jt, jg, jp, d1 and c1 before the inner loops call dc or
' tgp again. Passes repeat while fewer than sdm points are placed and no more than sdm passes have
' run; after that the user can load coordinates from a file, and Coloi reports giving up.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmBsmbtd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills X and Y for unknown points and sets their ma to 1 as each is placed. m totals the
    ''' points placed and dem counts passes.
    ''' </summary>
    Private Sub TinhToaDoGanDung()
        Dim sodiem As Short
        Dim dem1 As Integer
        ' m and dem are zeroed only here, not at DauCD2, so m counts every point placed across all
        ' passes. Only the file branch later resets dem, and it leaves m alone.
        m = 0
        dem = 0
DauCD2:
        dem = dem + 1
        ' First rule: an edge with exactly one known end, plus an angle at the known end whose
        ' other arm reaches a known point, gives the unknown end by bearing and distance.
        For i = 0 To ncanh - 1 Step 1
            ' After dc, id and ic are read as the edge's two point indices. A ma sum of 1 means
            ' exactly one of them is known.
            dc(canh(i).dd, canh(i).dc)
            If diem(id).ma + diem(ic).ma = 1 Then
                If diem(id).ma = 1 And diem(ic).ma = 0 Then
                    ' Angle j must have vertex id, forward point ic and a known back point it. The
                    ' azimuth from it to id, plus the angle, plus Pi gives the bearing from id to
                    ' ic. Example: alfa gives 4.0 and the angle is 3.0, so al = 10.1416, and
                    ' subtracting 2π leaves 3.8584.
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If ig = id And ip = ic And diem(it).ma = 1 Then
                            xa = diem(it).X : ya = diem(it).Y
                            xb = diem(id).X : yb = diem(id).Y
                            DX = xb - xa : DY = yb - ya
                            s = canh(i).s
                            al = alfa(DX, DY)
                            al = al + goc(j).rad + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            ' The known end, the bearing and the measured length canh(i).s go to
                            ' tdt, and the placed point is taken from xi and yi.
                            tdt(xb, yb, al, s)
                            diem(ic).X = xi : diem(ic).Y = yi : diem(ic).ma = 1
                            ' Setting j to ngoc makes Next j leave the loop, so only the first
                            ' matching angle is used. The same idiom with ngoc or ncanh ends every
                            ' search below.
                            j = ngoc : m = m + 1
                        End If
                    Next j
                    ' Same case with the angle measured the other way: ic is the back point and ip
                    ' the known far point, so the angle is subtracted. The diem(ic).ma = 0 test
                    ' skips this loop when the first loop has already placed ic.
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If ig = id And it = ic And diem(ip).ma = 1 And diem(ic).ma = 0 Then
                            xa = diem(ip).X : ya = diem(ip).Y
                            xb = diem(id).X : yb = diem(id).Y
                            DX = xb - xa : DY = yb - ya
                            s = canh(i).s
                            al = alfa(DX, DY)
                            al = al - goc(j).rad + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            tdt(xb, yb, al, s)
                            diem(ic).X = xi : diem(ic).Y = yi : diem(ic).ma = 1
                            j = ngoc : m = m + 1
                        End If
                    Next j
                End If
                ' Mirror of the two loops above with ic known and id unknown. The angle is taken
                ' at vertex ic and id is placed.
                If diem(id).ma = 0 And diem(ic).ma = 1 Then
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If ig = ic And ip = id And diem(it).ma = 1 Then
                            xa = diem(it).X : ya = diem(it).Y
                            xb = diem(ic).X : yb = diem(ic).Y
                            DX = xb - xa : DY = yb - ya
                            s = canh(i).s
                            al = alfa(DX, DY)
                            al = al + goc(j).rad + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            tdt(xb, yb, al, s)
                            diem(id).X = xi : diem(id).Y = yi : diem(id).ma = 1
                            j = ngoc : m = m + 1
                        End If
                    Next j
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If ig = ic And it = id And diem(ip).ma = 1 And diem(id).ma = 0 Then
                            xa = diem(ip).X : ya = diem(ip).Y
                            xb = diem(ic).X : yb = diem(ic).Y
                            DX = xb - xa : DY = yb - ya
                            s = canh(i).s
                            al = alfa(DX, DY)
                            al = al - goc(j).rad + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            tdt(xb, yb, al, s)
                            diem(id).X = xi : diem(id).Y = yi : diem(id).ma = 1
                            j = ngoc : m = m + 1
                        End If
                    Next j
                End If
            End If
        Next i
        ' Second rule: a direction pvi(i) with exactly one known end. jd and jc hold its ends
        ' because the inner loops call dc for each edge and then read id and ic again.
        For i = 0 To npvi - 1
            dc(pvi(i).dd, pvi(i).dc)
            jd = id : jc = ic
            If diem(jd).ma + diem(jc).ma = 1 Then
                If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                    ' Looks for an edge joining the same two points in the same orientation, to
                    ' use its length. pvi(i).rad serves directly as the bearing from jd to jc.
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        If jd = id And jc = ic Then
                            xb = diem(jd).X
                            yb = diem(jd).Y
                            s = canh(j).s
                            al = pvi(i).rad
                            tdt(xb, yb, al, s)
                            diem(jc).X = xi
                            diem(jc).Y = yi
                            diem(jc).ma = 1
                            j = ncanh
                            m = m + 1
                        End If
                    Next j
                    ' Same search with the edge stored in reverse. The length is the same either
                    ' way, so the bearing is unchanged.
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        If jd = ic And jc = id Then
                            xb = diem(jd).X
                            yb = diem(jd).Y
                            s = canh(j).s
                            al = pvi(i).rad
                            tdt(xb, yb, al, s)
                            diem(jc).X = xi
                            diem(jc).Y = yi
                            diem(jc).ma = 1
                            j = ncanh
                            m = m + 1
                        End If
                    Next j
                End If
                ' When only jc is known, the reverse bearing (rad + Pi, reduced once by 2π) is
                ' used from jc to place jd. Example: rad 4.0 gives 7.1416, which reduces to
                ' 0.8584.
                If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        If jd = id And jc = ic Then
                            xb = diem(jc).X
                            yb = diem(jc).Y
                            s = canh(j).s
                            al = pvi(i).rad
                            al = al + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            tdt(xb, yb, al, s)
                            diem(jd).X = xi
                            diem(jd).Y = yi
                            diem(jd).ma = 1
                            j = ncanh
                            m = m + 1
                        End If
                    Next j
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        If jd = ic And jc = id Then
                            xb = diem(jc).X
                            yb = diem(jc).Y
                            s = canh(j).s
                            al = pvi(i).rad
                            al = al + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            tdt(xb, yb, al, s)
                            diem(jd).X = xi
                            diem(jd).Y = yi
                            diem(jd).ma = 1
                            j = ncanh
                            m = m + 1
                        End If
                    Next j
                End If
            End If
        Next i
        ' Third rule: a direction whose ends are joined by no edge, so dem1 stays 0. The unknown
        ' end is first placed at distance 1 along the bearing, then the distance is rescaled using
        ' edge 0.
        For i = 0 To npvi - 1
            dc(pvi(i).dd, pvi(i).dc)
            jd = id : jc = ic
            If diem(jd).ma + diem(jc).ma = 1 Then
                If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                    dem1 = 0
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        ' And binds tighter than Or, so this tests for the pair in either
                        ' orientation.
                        If jd = id And jc = ic Or jd = ic And jc = id Then dem1 = 1
                    Next j
                    If dem1 = 0 Then
                        xb = diem(jd).X
                        yb = diem(jd).Y
                        s = 1
                        al = pvi(i).rad
                        tdt(xb, yb, al, s)
                        diem(jc).X = xi
                        diem(jc).Y = yi
                        diem(jc).ma = 1
                        ' Tinhtoadoluoidogoc runs while the point sits at unit distance.
                        ' Afterwards the length of edge 0 computed from the current coordinates is
                        ' compared with its measured length canh(0).s.
                        Tinhtoadoluoidogoc()
                        dc(canh(0).dd, canh(0).dc)
                        Xd = diem(id).X : Xc = diem(ic).X : Yd = diem(id).Y : Yc = diem(ic).Y
                        DX = Xc - Xd : DY = Yc - Yd
                        s = DX * DX + DY * DY : s = Math.Sqrt(s)
                        ' s becomes measured length over computed length of edge 0, e.g. 250 / 0.5
                        ' = 500. The point is then placed again at that distance from the same
                        ' known end along the same bearing.
                        s = canh(0).s / s
                        xb = diem(jd).X
                        yb = diem(jd).Y
                        al = pvi(i).rad
                        tdt(xb, yb, al, s)
                        diem(jc).X = xi
                        diem(jc).Y = yi
                        diem(jc).ma = 1
                        m = m + 1
                    End If
                End If
                ' Mirror with jc known: the bearing is reversed by Pi for both placements.
                If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                    dem1 = 0
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        If jd = id And jc = ic Or jd = ic And jc = id Then dem1 = 1
                    Next j
                    If dem1 = 0 Then
                        xb = diem(jc).X
                        yb = diem(jc).Y
                        s = 1
                        al = pvi(i).rad
                        al = al + Pi
                        If al > 6.28318530717958 Then al = al - 6.28318530717958
                        tdt(xb, yb, al, s)
                        diem(jd).X = xi
                        diem(jd).Y = yi
                        diem(jd).ma = 1
                        Tinhtoadoluoidogoc()
                        dc(canh(0).dd, canh(0).dc)
                        Xd = diem(id).X : Xc = diem(ic).X : Yd = diem(id).Y : Yc = diem(ic).Y
                        DX = Xc - Xd
                        DY = Yc - Yd
                        s = DX * DX + DY * DY
                        s = Math.Sqrt(s)
                        s = canh(0).s / s
                        xb = diem(jc).X
                        yb = diem(jc).Y
                        al = pvi(i).rad
                        al = al + Pi
                        If al > 6.28318530717958 Then al = al - 6.28318530717958
                        tdt(xb, yb, al, s)
                        diem(jd).X = xi
                        diem(jd).Y = yi
                        diem(jd).ma = 1
                        m = m + 1
                    End If
                End If
            End If
        Next i
        ' giao hội góc trái.---------------------------------------------
        For i = 0 To ngoc - 1
            ' Fourth rule: an angle i with exactly two of its three points known. jt, jg and jp
            ' keep its back, vertex and forward indices because the inner loops load it, ig and ip
            ' from each angle j.
            tgp(goc(i).dt, goc(i).dg, goc(i).dp)
            jt = it : jg = ig : jp = ip
            If diem(it).ma + diem(ig).ma + diem(ip).ma = 2 Then
                ' Back point unknown: needs an angle j at vertex jp with back point jg and forward
                ' point jt. The angles at jg and jp go to ght with jg as the first point and jp as
                ' the second, and the result is placed at jt.
                If diem(it).ma = 0 And diem(ig).ma = 1 And diem(ip).ma = 1 Then
                    xa = diem(ig).X : ya = diem(ig).Y
                    xb = diem(ip).X : yb = diem(ip).Y
                    goctrai = goc(i).rad
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If it = jg And ig = jp And ip = jt Then
                            gocphai = goc(j).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            diem(jt).X = xi
                            diem(jt).Y = yi
                            diem(jt).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
                ' Forward point unknown: angle i at jg is turned into 2π minus it so that it is
                ' measured the other way. It is paired with an angle at vertex jt running from jg
                ' to jp, with jg as the first point and jt as the second.
                If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                    xb = diem(jt).X : yb = diem(jt).Y
                    xa = diem(jg).X : ya = diem(jg).Y
                    goctrai = 6.28318530717958 - goc(i).rad
                    For j = 0 To ngoc - 1
                        it = goc(j).dt
                        ig = goc(j).dg
                        ip = goc(j).dp
                        If it = jg And ig = jt And ip = jp Then
                            gocphai = goc(j).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            diem(jp).X = xi
                            diem(jp).Y = yi
                            diem(jp).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
                ' Back point unknown again, this time using an angle at jp running from jt to jg;
                ' angle i becomes the right-hand angle as 2π minus it. This block and the next
                ' share the condition at 238 and can only fire if nothing before them has placed
                ' jt.
                If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                    xb = diem(jg).X : yb = diem(jg).Y
                    xa = diem(jp).X : ya = diem(jp).Y
                    gocphai = 6.28318530717958 - goc(i).rad
                    For j = 0 To ngoc - 1
                        it = goc(j).dt
                        ig = goc(j).dg
                        ip = goc(j).dp
                        If it = jt And ig = jp And ip = jg Then
                            goctrai = goc(j).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            diem(jt).X = xi
                            diem(jt).Y = yi
                            diem(jt).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
                ' When the only other angle found is at the unknown point jt itself (from jp to
                ' jg), the angle at jp comes from the triangle sum: Pi minus both angles, e.g.
                ' 3.1416 − 1.0 − 0.8 = 1.3416.
                If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                    xa = diem(jg).X : ya = diem(jg).Y
                    xb = diem(jp).X : yb = diem(jp).Y
                    goctrai = goc(i).rad
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If it = jp And ig = jt And ip = jg Then
                            gocphai = Pi - goc(j).rad - goc(i).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            diem(jt).X = xi
                            diem(jt).Y = yi
                            diem(jt).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
                ' Same triangle-sum step for an unknown forward point jp, using the angle at jp
                ' from jg to jt. Angle i stays at jg as the right-hand angle, and the left-hand
                ' angle at jt is derived.
                If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                    xa = diem(jt).X : ya = diem(jt).Y
                    xb = diem(jg).X : yb = diem(jg).Y
                    gocphai = goc(i).rad
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If it = jg And ig = jp And ip = jt Then
                            goctrai = Pi - goc(j).rad - goc(i).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            diem(jp).X = xi
                            diem(jp).Y = yi
                            diem(jp).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
            End If
        Next i
        ' kết thúc giao hội góc trái----------------------------------------------
        ' giao hội góc phải----------------------------------------------
        For i = 0 To ngoc - 1
            ' Fifth rule: angle i whose vertex jg alone is unknown. A second angle j at the same
            ' vertex, starting from jp and ending at a known point, supplies a third known point.
            ' ghn gets the three points and the two angles, and its result is placed at jg.
            tgp(goc(i).dt, goc(i).dg, goc(i).dp)
            jt = it : jg = ig : jp = ip
            If diem(it).ma + diem(ig).ma + diem(ip).ma = 2 Then
                If diem(it).ma = 1 And diem(ig).ma = 0 And diem(ip).ma = 1 Then
                    xa = diem(it).X : ya = diem(it).Y
                    xb = diem(ip).X : yb = diem(ip).Y
                    goctrai = goc(i).rad
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        ' The test matches angle j's back point to jp and its vertex to jg, so
                        ' angle j continues around the same vertex from the forward point of angle
                        ' i.
                        If it = jp And ig = jg And diem(ip).ma = 1 Then
                            Xc = diem(ip).X : Yc = diem(ip).Y
                            gocphai = goc(j).rad
                            ghn(xa, ya, xb, yb, Xc, Yc, goctrai, gocphai)
                            diem(jg).X = xi
                            diem(jg).Y = yi
                            diem(jg).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
            End If
        Next i
        ' kết thúc giao hội góc phải----------------------------------------------
        If dem > sdm Then
            ' Sixth rule, run only once dem exceeds sdm: two edges that share one unknown end and
            ' each have a known other end. ghc receives the two known points, both lengths and the
            ' three point names, and xi, yi place the shared end.
            For i = 0 To ncanh - 1
                dc(canh(i).dd, canh(i).dc)
                d1 = id : c1 = ic
                If diem(d1).ma + diem(c1).ma = 1 Then
                    ' Four pairings are tried, depending on which end of edge i is known and
                    ' whether edge j stores the shared unknown point as its start or its end.
                    If diem(d1).ma = 1 Then
                        For j = 0 To ncanh - 1
                            If i <> j Then
                                dc(canh(j).dd, canh(j).dc)
                                d2 = id : c2 = ic
                                If diem(d2).ma + diem(c2).ma = 1 Then
                                    If diem(d2).ma = 1 And c1 = c2 Then
                                        xa = diem(d1).X : ya = diem(d1).Y
                                        xb = diem(d2).X : yb = diem(d2).Y
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(d1).Ten, diem(d2).Ten, diem(c1).Ten)
                                        diem(c1).X = xi : diem(c1).Y = yi : diem(c1).ma = 1
                                        ' dem drops by one for each point placed here, so each
                                        ' success grants one more pass before the test at
                                        ' KiemTraCD2 stops the loop.
                                        j = ncanh : m = m + 1 : dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                        For j = 0 To ncanh - 1
                            If i <> j Then
                                dc(canh(j).dd, canh(j).dc)
                                d2 = id : c2 = ic
                                If diem(d2).ma + diem(c2).ma = 1 Then
                                    If diem(c2).ma = 1 And c1 = d2 Then
                                        xa = diem(d1).X : ya = diem(d1).Y
                                        xb = diem(c2).X : yb = diem(c2).Y
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(d1).Ten, diem(c2).Ten, diem(c1).Ten)
                                        diem(c1).X = xi : diem(c1).Y = yi : diem(c1).ma = 1
                                        j = ncanh : m = m + 1 : dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                    End If
                    If diem(c1).ma = 1 Then
                        For j = 0 To ncanh - 1
                            If i <> j Then
                                dc(canh(j).dd, canh(j).dc)
                                d2 = id : c2 = ic
                                If diem(d2).ma + diem(c2).ma = 1 Then
                                    If diem(d2).ma = 1 And d1 = c2 Then
                                        xa = diem(c1).X : ya = diem(c1).Y
                                        xb = diem(d2).X : yb = diem(d2).Y
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(c1).Ten, diem(d2).Ten, diem(d1).Ten)
                                        diem(d1).X = xi : diem(d1).Y = yi : diem(d1).ma = 1
                                        j = ncanh : m = m + 1 : dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                        For j = 0 To ncanh - 1
                            If i <> j Then
                                dc(canh(j).dd, canh(j).dc)
                                d2 = id : c2 = ic
                                If diem(d2).ma + diem(c2).ma = 1 Then
                                    If diem(c2).ma = 1 And d1 = d2 Then
                                        xa = diem(c1).X : ya = diem(c1).Y
                                        xb = diem(c2).X : yb = diem(c2).Y
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(c1).Ten, diem(c2).Ten, diem(d1).Ten)
                                        diem(d1).X = xi : diem(d1).Y = yi : diem(d1).ma = 1
                                        j = ncanh : m = m + 1 : dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                    End If
                End If
            Next i
        End If
        ' Last resort when both angles and edges exist and no point has been placed in any pass,
        ' since m is cumulative. Pairs ii < kk drawn from sdm to nd − 1 go to Timtuyen. The first
        ' pair for which it returns True is passed to TinhToaDoTuyen, and the pass jumps to the
        ' loop test.
        If ngoc <> 0 And ncanh <> 0 And m = 0 Then
            For ii = sdm To nd - 2
                For kk = ii + 1 To nd - 1
                    Timtuyen(ii, kk)
                    If Timtuyen(ii, kk) Then
                        TinhToaDoTuyen(ii, kk)
                        GoTo KiemTraCD2
                    End If
                Next kk ' for kk
            Next ii ' for ii
        End If
KiemTraCD2:
        ' Example: with sdm = 5, the loop restarts while fewer than 5 points are placed and at
        ' most 5 passes have run; dem = 6 ends it.
        If m < sdm And dem <= sdm Then GoTo DauCD2
        ' Reaching this with dem above sdm means the passes ran out, so the user may supply
        ' coordinates from a file instead.
        If dem > sdm Then
tl:
            If MsgBox("Chương trình không thể tính toạ độ gần đúng, đề nghị đọc toạ độ gần đúng từ tệp", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                With dlgCommonDialogOpen
                    .Title = "Mở tệp toạ độ gần đúng của các điểm mới "
                    .FileName = ""
                    .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
                    .FilterIndex = 1
                    .ShowDialog()
                End With
                ' An empty file name means the dialog was cancelled; the routine then sets Coloi
                ' and ends.
                If dlgCommonDialogOpen.FileName <> "" Then

                    ' File layout: a count first, then that many lines. TachXau splits each line
                    ' into MangXau, with name, X and Y in the first three slots. Under Option
                    ' Strict Off the X and Y text is converted to numbers implicitly.
                    FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
                    Try
                    Input(1, sodiem)
                    For i = 0 To sodiem - 1
                        dong = LineInput(1)
                        TachXau(dong)
                        For j = 0 To sdm - 1
                            ' Names are compared after Trim against the first sdm points only. A
                            ' name with no match is skipped, and a name listed twice raises m
                            ' twice.
                            If Trim(diem(j).Ten) = Trim(MangXau(0)) Then
                                diem(j).X = MangXau(1)
                                diem(j).Y = MangXau(2)
                                diem(j).ma = 1
                                m = m + 1 : j = sdm
                            End If
                        Next j
                    Next i
                    ' With fewer entries than sdm, dem is reset while m is kept, and computation
                    ' restarts so the other rules can fill the remaining points from the loaded
                    ' ones.
                    If sodiem < sdm Then
                        dem = 0
                        FileClose(1)
                        GoTo DauCD2
                    End If
                    FileClose(1)
                    Catch
                        ' The Catch closes the file before rethrowing, so a bad count or line
                        ' leaves no file handle 1 open for the caller.
                        FileClose(1)
                        Throw
                    End Try
                Else
                    Coloi = True
                    GoTo ketthucCD2
                End If
            Else
                ' Declining the file prompt also sets Coloi, shows a final message and leaves the
                ' method directly.
                Coloi = True
                MsgBox("Không tính được toạ độ gần đúng.", MsgBoxStyle.Critical, "Thông báo")
                Exit Sub
            End If
        End If
ketthucCD2:
    End Sub

End Class
