' Computes approximate coordinates for the new points of a survey network by making repeated
' passes over shared arrays: diem holds the points with a known flag ma, canh holds measured edges
' with length s, goc holds angles given by point triples, and pvi holds azimuths. Each pass places
' any point whose neighbours are already known, trying stages in a fixed order: edge plus angle,
' edge plus azimuth, azimuth without an edge, two known points with two angles, three known
' points, distance-distance placement after sdm passes, and finally a Timtuyen search while
' nothing has been placed. Helper routines return each new position through the shared xi and yi,
' and m counts placed points across all passes. When the passes run out, the user may load
' coordinates from a file, after which the passes restart; every failure path sets Coloi.
Imports System.Math

Imports IxvoRia.mdString

Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through shared state, with no parameters or return value; callers check Coloi
    ''' afterwards, and any runtime error jumps to Loi.
    ''' </summary>
    Private Sub TinhToaDoGanDung()
        ' A point count of Int16 type read from the file; a count above 32767 overflows and is
        ' handled at Loi.
        Dim sodiem As Int16
        On Error GoTo Loi
        ' Flag set to 1 when an azimuth's two points are also joined by a measured edge, so the
        ' unit-length scaling path is skipped.
        Dim f As Integer
        Dim a As Integer
        ' Tracks whether file channel 1 is open, so the error handler closes it only when needed.
        Dim daMoTep As Boolean = False
        ' m is reset only here, before label 1, so after a restart from the file the points loaded
        ' from it still count toward sdm.
        m = 0
        a = 0
1:
        ' Each pass sweeps every stage once; a point placed in an early stage can feed later
        ' stages in the same pass.
        Do
            a = a + 1
            ' Stage 1: an edge with exactly one known end, plus an angle at that known end, fixes
            ' the other end by direction and the edge's length s.
            For i = 0 To ncanh - 1
                id = canh(i).id
                ic = canh(i).ic
                ' The ma flags sum to 1 only when exactly one end is known, given that ma holds 0
                ' or 1.
                If (diem(id).ma + diem(ic).ma) = 1 Then
                    If diem(id).ma = 1 And diem(ic).ma = 0 Then
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            ' The known end id is the vertex, the unknown ic is the forward point,
                            ' and the back point it must already be known to give a reference
                            ' direction.
                            If ig = id And ip = ic And diem(it).ma = 1 Then
                                xa = diem(it).X
                                ya = diem(it).Y
                                xb = diem(id).X
                                yb = diem(id).Y
                                dx = xb - xa
                                dy = yb - ya
                                s = canh(i).s
                                al = alfa(dx, dy)
                                ' New direction = direction from it to id, plus the angle, plus
                                ' pi; for example 5.0 + 2.0 + 3.1416 = 10.1416, which the next
                                ' line brings down to 3.8584.
                                al = al + goc(j).rad + Pi
                                ' Only one turn of 2*pi is removed, and only when al is above it.
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                Call tdt(xb, yb, al, s)
                                diem(ic).X = xi
                                diem(ic).Y = yi
                                diem(ic).ma = 1
                                ' Setting j to the loop's end makes Next step past the bound, so
                                ' the search stops at the first matching angle.
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                        ' Searches the other orientation, where the unknown point is the angle's
                        ' back point; the ma check on ic skips this search when the loop above
                        ' already placed the point.
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            If ig = id And it = ic And diem(ip).ma = 1 And diem(ic).ma = 0 Then
                                xa = diem(ip).X
                                ya = diem(ip).Y
                                xb = diem(id).X
                                yb = diem(id).Y
                                dx = xb - xa
                                dy = yb - ya
                                s = canh(i).s
                                al = alfa(dx, dy)
                                ' The angle is subtracted here because it is measured from the
                                ' unknown side toward the known point ip.
                                al = al - goc(j).rad + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                Call tdt(xb, yb, al, s)
                                diem(ic).X = xi
                                diem(ic).Y = yi
                                diem(ic).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                    ' Mirror of the case above, with ic known and id unknown; the same two angle
                    ' orientations are tried.
                    If diem(id).ma = 0 And diem(ic).ma = 1 Then
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            If ig = ic And ip = id And diem(it).ma = 1 Then
                                xa = diem(it).X
                                ya = diem(it).Y
                                xb = diem(ic).X
                                yb = diem(ic).Y
                                dx = xb - xa
                                dy = yb - ya
                                s = canh(i).s
                                al = alfa(dx, dy)
                                al = al + goc(j).rad + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                Call tdt(xb, yb, al, s)
                                diem(id).X = xi
                                diem(id).Y = yi
                                diem(id).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            ' The ma check on id stops this search from overwriting a point placed
                            ' by the loop just above.
                            If ig = ic And it = id And diem(ip).ma = 1 And diem(id).ma = 0 Then
                                xa = diem(ip).X
                                ya = diem(ip).Y
                                xb = diem(ic).X
                                yb = diem(ic).Y
                                dx = xb - xa
                                dy = yb - ya
                                s = canh(i).s
                                al = alfa(dx, dy)
                                al = al - goc(j).rad + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                Call tdt(xb, yb, al, s)
                                diem(id).X = xi
                                diem(id).Y = yi
                                diem(id).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                End If
            Next
            ' Stage 2: an azimuth whose two points are joined by a measured edge places the
            ' unknown end at the azimuth's angle and the edge's length.
            For i = 0 To npvi - 1
                jd = pvi(i).id
                jc = pvi(i).ic
                ' Runs only when exactly one of the azimuth's two points is known.
                If (diem(jd).ma + diem(jc).ma) = 1 Then
                    If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                        ' First looks for the edge stored in the same direction as the azimuth;
                        ' the next loop looks for it stored reversed, since canh may list either
                        ' direction.
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            If jd = id And jc = ic Then
                                xb = diem(jd).X
                                yb = diem(jd).Y
                                s = canh(j).s
                                al = pvi(i).rad
                                Call tdt(xb, yb, al, s)
                                diem(jc).X = xi
                                diem(jc).Y = yi
                                diem(jc).ma = 1
                                j = ncanh
                                m = m + 1
                            End If
                        Next
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            If jd = ic And jc = id Then
                                xb = diem(jd).X
                                yb = diem(jd).Y
                                s = canh(j).s
                                al = pvi(i).rad
                                Call tdt(xb, yb, al, s)
                                diem(jc).X = xi
                                diem(jc).Y = yi
                                diem(jc).ma = 1
                                j = ncanh
                                m = m + 1
                            End If
                        Next
                    End If
                    ' When only the azimuth's end point is known, the start point is placed from
                    ' it.
                    If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            If jd = id And jc = ic Then
                                xb = diem(jc).X
                                yb = diem(jc).Y
                                s = canh(j).s
                                al = pvi(i).rad
                                ' Reversing the azimuth by pi points from the end back to the
                                ' start; for example 1.0 rad becomes 4.1416, and 4.0 rad becomes
                                ' 7.1416 and is then reduced to 0.8584.
                                al = al + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                Call tdt(xb, yb, al, s)
                                diem(jd).X = xi
                                diem(jd).Y = yi
                                diem(jd).ma = 1
                                j = ncanh
                                m = m + 1
                            End If
                        Next
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            If jd = ic And jc = id Then
                                xb = diem(jc).X
                                yb = diem(jc).Y
                                s = canh(j).s
                                al = pvi(i).rad
                                al = al + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                Call tdt(xb, yb, al, s)
                                diem(jd).X = xi
                                diem(jd).Y = yi
                                diem(jd).ma = 1
                                j = ncanh
                                m = m + 1
                            End If
                        Next
                    End If
                End If
            Next
            ' Stage 3: an azimuth whose two points share no measured edge, so no length is known.
            For i = 0 To npvi - 1
                jd = pvi(i).id
                jc = pvi(i).ic
                If (diem(jd).ma + diem(jc).ma) = 1 Then
                    If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                        f = 0
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            ' In VB, And binds tighter than Or, so this matches the edge in either
                            ' direction.
                            If jd = id And jc = ic Or jd = ic And jc = id Then
                                f = 1
                            End If
                        Next
                        If f = 0 Then
                            xb = diem(jd).X
                            yb = diem(jd).Y
                            ' First places the unknown point at unit distance along the azimuth,
                            ' so that Tinhtoadoluoidogoc can run with it known.
                            s = 1
                            al = pvi(i).rad
                            Call tdt(xb, yb, al, s)
                            diem(jc).X = xi
                            diem(jc).Y = yi
                            diem(jc).ma = 1
                            ' Called with the provisional point already marked known; the next
                            ' lines then read the coordinates of canh(0)'s two ends.
                            Call Tinhtoadoluoidogoc()
                            id = canh(0).id
                            ic = canh(0).ic
                            Xd = diem(id).X
                            Xc = diem(ic).X
                            Yd = diem(id).Y
                            Yc = diem(ic).Y
                            dx = Xc - Xd
                            dy = Yc - Yd
                            ' Scale factor = measured length of canh(0) / its length in the
                            ' current coordinates; for example 500 / 2 = 250, and the point is
                            ' then placed again at that distance.
                            s = dx * dx + dy * dy
                            s = Sqrt(s)
                            s = canh(0).s / s
                            xb = diem(jd).X
                            yb = diem(jd).Y
                            al = pvi(i).rad
                            ' This second placement overwrites the unit-distance one, and only
                            ' this one adds to m.
                            Call tdt(xb, yb, al, s)
                            diem(jc).X = xi
                            diem(jc).Y = yi
                            diem(jc).ma = 1
                            m = m + 1
                        End If
                    End If
                    ' Mirror of the case above for a known end point, using the reversed azimuth
                    ' for both placements.
                    If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                        f = 0
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            If jd = id And jc = ic Or jd = ic And jc = id Then
                                f = 1
                            End If
                        Next
                        If f = 0 Then
                            xb = diem(jc).X
                            yb = diem(jc).Y
                            s = 1
                            al = pvi(i).rad
                            al = al + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            Call tdt(xb, yb, al, s)
                            diem(jd).X = xi
                            diem(jd).Y = yi
                            diem(jd).ma = 1
                            Call Tinhtoadoluoidogoc()
                            id = canh(0).id
                            ic = canh(0).ic
                            Xd = diem(id).X
                            Xc = diem(ic).X
                            Yd = diem(id).Y
                            Yc = diem(ic).Y
                            dx = Xc - Xd
                            dy = Yc - Yd
                            s = dx * dx + dy * dy
                            s = Sqrt(s)
                            s = canh(0).s / s
                            xb = diem(jc).X
                            yb = diem(jc).Y
                            al = pvi(i).rad
                            al = al + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            Call tdt(xb, yb, al, s)
                            diem(jd).X = xi
                            diem(jd).Y = yi
                            diem(jd).ma = 1
                            m = m + 1
                        End If
                    End If
                End If
            Next
            ' Stage 4: an angle with exactly two of its three points known looks for a second
            ' angle on the same points; ght is then called with the two known positions and two
            ' angles, and the third point is read from xi and yi.
            For i = 0 To ngoc - 1
                jt = goc(i).it
                jg = goc(i).ig
                jp = goc(i).ip
                ' The three flags sum to 2 only when exactly one of the three points is unknown.
                If diem(jt).ma + diem(jg).ma + diem(jp).ma = 2 Then
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xa = diem(jg).X
                        ya = diem(jg).Y
                        xb = diem(jp).X
                        yb = diem(jp).Y
                        goctrai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            ' The matching angle has its vertex at jp and its back point at jg, so
                            ' both angles sit at the known points.
                            If it = jg And ig = jp And ip = jt Then
                                gocphai = goc(j).rad
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi
                                diem(jt).Y = yi
                                diem(jt).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                    ' Unknown forward point: jt and jg are known; the first angle is taken as its
                    ' complement to a full turn.
                    If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                        xb = diem(jt).X
                        yb = diem(jt).Y
                        xa = diem(jg).X
                        ya = diem(jg).Y
                        ' For example, 1.2 rad gives 2*pi - 1.2 = 5.0832.
                        goctrai = 6.28318530717958 - goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            If it = jg And ig = jt And ip = jp Then
                                gocphai = goc(j).rad
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jp).X = xi
                                diem(jp).Y = yi
                                diem(jp).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xb = diem(jg).X
                        yb = diem(jg).Y
                        xa = diem(jp).X
                        ya = diem(jp).Y
                        gocphai = 6.28318530717958 - goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            If it = jt And ig = jp And ip = jg Then
                                goctrai = goc(j).rad
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi
                                diem(jt).Y = yi
                                diem(jt).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                    ' Reached with ma still 0 only when neither angle pattern above matched; here
                    ' the second angle has its vertex at the unknown jt.
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xa = diem(jg).X
                        ya = diem(jg).Y
                        xb = diem(jp).X
                        yb = diem(jp).Y
                        goctrai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            If it = jp And ig = jt And ip = jg Then
                                ' Third angle of the triangle from the other two: for example, pi
                                ' - 0.8 - 1.1 = 1.2416.
                                gocphai = Pi - goc(j).rad - goc(i).rad
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi
                                diem(jt).Y = yi
                                diem(jt).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                    ' Same triangle-sum approach for an unknown forward point, with the known
                    ' angle at jt.
                    If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                        xa = diem(jt).X
                        ya = diem(jt).Y
                        xb = diem(jg).X
                        yb = diem(jg).Y
                        gocphai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            If it = jg And ig = jp And ip = jt Then
                                goctrai = Pi - goc(j).rad - goc(i).rad
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jp).X = xi
                                diem(jp).Y = yi
                                diem(jp).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                End If
            Next
            ' Stage 5: only the angle's vertex jg is unknown, and a second angle at the same
            ' vertex supplies a third known point for ghn.
            For i = 0 To ngoc - 1
                jt = goc(i).it
                jg = goc(i).ig
                jp = goc(i).ip
                If diem(jt).ma + diem(jg).ma + diem(jp).ma = 2 Then
                    If diem(jt).ma = 1 And diem(jg).ma = 0 And diem(jp).ma = 1 Then
                        xa = diem(jt).X
                        ya = diem(jt).Y
                        xb = diem(jp).X
                        yb = diem(jp).Y
                        goctrai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            ' The second angle must start at this angle's forward point jp and
                            ' share its vertex, and its own forward point must be known.
                            If it = jp And ig = jg And diem(ip).ma = 1 Then
                                Xc = diem(ip).X
                                Yc = diem(ip).Y
                                gocphai = goc(j).rad
                                Call ghn(xa, ya, xb, yb, Xc, Yc, goctrai, gocphai)
                                diem(jg).X = xi
                                diem(jg).Y = yi
                                diem(jg).ma = 1
                                j = ngoc
                                m = m + 1
                            End If
                        Next
                    End If
                End If
            Next
            ' Stage 6 runs only after more than sdm passes have been made.
            If a > sdm Then
                For i = 0 To ncanh - 1
                    d1 = canh(i).id
                    c1 = canh(i).ic
                    ' Pairs two edges that end at the same unknown point from two different known
                    ' points, then calls ghc with both known positions, both lengths and the three
                    ' point names.
                    If (diem(d1).ma + diem(c1).ma) = 1 Then
                        If diem(d1).ma = 1 Then
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id
                                    c2 = canh(j).ic
                                    If (diem(d2).ma + diem(c2).ma) = 1 Then
                                        ' Edge j's start d2 is known and both edges end at c1, the
                                        ' unknown point.
                                        If diem(d2).ma = 1 And c1 = c2 Then
                                            xa = diem(d1).X
                                            ya = diem(d1).Y
                                            xb = diem(d2).X
                                            yb = diem(d2).Y
                                            Call ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(d1).Ten, diem(d2).Ten, diem(c1).Ten)
                                            diem(c1).X = xi
                                            diem(c1).Y = yi
                                            diem(c1).ma = 1
                                            j = ncanh
                                            m = m + 1
                                            ' Each success lowers the pass counter, so the loop
                                            ' gets more passes before a exceeds sdm.
                                            a = a - 1
                                        End If
                                    End If
                                End If
                            Next
                            ' Same search where the shared unknown point is the start of edge j.
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id
                                    c2 = canh(j).ic
                                    If (diem(d2).ma + diem(c2).ma) = 1 Then
                                        If diem(c2).ma = 1 And c1 = d2 Then
                                            xa = diem(d1).X
                                            ya = diem(d1).Y
                                            xb = diem(c2).X
                                            yb = diem(c2).Y
                                            Call ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(d1).Ten, diem(c2).Ten, diem(c1).Ten)
                                            diem(c1).X = xi
                                            diem(c1).Y = yi
                                            diem(c1).ma = 1
                                            j = ncanh
                                            m = m + 1
                                            a = a - 1
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' Unknown start d1: the edges are paired in the same way, but around d1.
                        If diem(c1).ma = 1 Then
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id
                                    c2 = canh(j).ic
                                    If (diem(d2).ma + diem(c2).ma) = 1 Then
                                        If diem(d2).ma = 1 And d1 = c2 Then
                                            xa = diem(c1).X
                                            ya = diem(c1).Y
                                            xb = diem(d2).X
                                            yb = diem(d2).Y
                                            Call ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(c1).Ten, diem(d2).Ten, diem(d1).Ten)
                                            diem(d1).X = xi
                                            diem(d1).Y = yi
                                            diem(d1).ma = 1
                                            j = ncanh
                                            m = m + 1
                                            a = a - 1
                                        End If
                                    End If
                                End If
                            Next
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id
                                    c2 = canh(j).ic
                                    If (diem(d2).ma + diem(c2).ma) = 1 Then
                                        If diem(c2).ma = 1 And d1 = d2 Then
                                            xa = diem(c1).X
                                            ya = diem(c1).Y
                                            xb = diem(c2).X
                                            yb = diem(c2).Y
                                            Call ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(c1).Ten, diem(c2).Ten, diem(d1).Ten)
                                            diem(d1).X = xi
                                            diem(d1).Y = yi
                                            diem(d1).ma = 1
                                            j = ncanh
                                            m = m + 1
                                            a = a - 1
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If
            ' Runs only while no point at all has been placed, because m counts over all passes.
            If ngoc <> 0 And ncanh <> 0 And m = 0 Then
                ' Only points with index sdm and above are paired, and each pair is tried in order
                ' until Timtuyen returns True.
                For ii = sdm To nd - 2
                    For kk = ii + 1 To nd - 1
                        Call Timtuyen(ii, kk)
                        ' On the first pair that Timtuyen accepts, TinhToaDoTuyen runs and the
                        ' rest of this pass is skipped.
                        If Timtuyen(ii, kk) Then
                            Call TinhToaDoTuyen(ii, kk)
                            GoTo thoat
                        End If
                    Next
                Next
            End If
' Ends the pass; the Loop Until below then tests m and a.
thoat:
22:
        Loop Until m >= sdm Or a > sdm
        ' Too many passes were made; the loop can also end here with m already at sdm, in which
        ' case nothing below runs.
        If a > sdm Then
            ' Yes/No prompt offering to read approximate coordinates from a file; answering No
            ' reports the failure and sets Coloi.
            If MsgBox("Chương trình không thể tính toạ độ gần đúng, đề nghị đọc toạ độ gần đúng từ tệp", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = vbYes Then
                With dlgCommonDialogOpen
                    .Title = "Mở tệp toạ độ gần đúng của các điểm mới "
                    .FileName = ""
                    .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
                    .FilterIndex = 1
                    .ShowDialog()
                End With
                ' An empty file name ends the method and sets Coloi.
                If dlgCommonDialogOpen.FileName = "" Then
                    Coloi = True
                    Exit Sub
                Else
                    ' Uses file channel 1; daMoTep is set right away so an error while reading
                    ' still closes it.
                    FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
                    daMoTep = True
                    ' The file starts with the number of point lines that follow.
                    Input(1, sodiem)
                    ' Each line is split by TachXau into MangXau: name, X, Y.
                    For i = 0 To sodiem - 1
                        dong = LineInput(1)
                        Call TachXau(dong)
                        For j = 0 To sdm - 1
                            ' Names are compared after trimming, and only the first sdm points are
                            ' searched; a name with no match is ignored.
                            If (Trim(diem(j).Ten) = Trim(MangXau(0))) Then
                                ' CDbl raises an error on a field that is not numeric, which goes
                                ' to Loi.
                                diem(j).X = CDbl(MangXau(1))
                                diem(j).Y = CDbl(MangXau(2))
                                diem(j).ma = 1
                                m = m + 1
                                ' Stops at the first point whose name matches.
                                j = sdm
                            End If
                        Next
                    Next
                    FileClose(1)
                    daMoTep = False
                    ' When the file lists fewer than sdm points, the pass counter is reset and the
                    ' passes run again, with the loaded points now known.
                    If sodiem < sdm Then
                        a = 0
                        GoTo 1
                    End If
                End If
            Else
                Coloi = True
                MsgBox("Không tính được toạ độ gần đúng.", MsgBoxStyle.Critical, "Thông báo")
                Exit Sub
            End If
        End If
        ' Normal exit, which keeps execution from falling into the error handler.
        Exit Sub
Loi:
        ' Closes file channel 1 only if it is still open, then reports the failure and sets Coloi.
        If daMoTep Then FileClose(1)
        MsgBox("Không tìm được toạ độ điểm mới, Đề nghị đọc lại hướng dẫn hoặc xem lại số liệu.", MsgBoxStyle.Critical, "Thông báo")
        Coloi = True
    End Sub

End Class
