' Iteratively gives approximate coordinates to points in diem whose flag ma is 0, working from the
' edges in canh, the angles in goc and the bearings in pvi held in class-level arrays. Each pass
' tries several placement rules in a fixed order. A rule reads a point only when its ma is 1 and
' sets ma to 1 when it writes X and Y, so later rules in the same pass build on earlier
' placements. Helpers such as tdt, ght, ghn and ghc hand their point back through the shared xi
' and yi. Passes stop once m reaches sdm or dem exceeds sdm, and on failure the user may load
' coordinates from a file.
Partial Friend Class frmCDNgang
    Inherits Form
#Region "TinhToaDoGanDung"
    ''' <summary>
    ''' In this routine m is set to 0 only before label 1, so the exit test compares a running total
    ''' of placed points with sdm rather than the count from one pass.
    ''' </summary>
    Private Sub TinhToaDoGanDung()
        ' Any runtime error in a placement rule, a helper call or the file read jumps to Errol,
        ' which shows a message, sets Coloi and closes file 1.
        On Error GoTo Errol
        ' Record count read from the top of the coordinate file; it is compared with sdm to decide
        ' whether the passes must resume.
        Dim ixoay As Short
        ' sqrt and t hold the x and y differences passed to mdTopo.alfa or used for a length; sqrt
        ' is not a root despite its name.
        Dim sqrt, t, alfa As Double
        Dim dem As Integer
        ' dem counts passes. It is raised at label 1, lowered once for each point placed by ghc,
        ' and the routine gives up once it exceeds sdm.
        dem = 0
        'Tính lặp toạ độ gần đúng cho đến khi đủ 
        m = 0
1:      dem = dem + 1
        'PHƯƠNG PHÁP GHG TRONG TRƯỜNG HỢP KHÁC
        'PHƯƠNG PHÁP GHC TRONG 
        For i = 0 To ncanh - 1
            With canh(i)
                dc(.dd, .dc)
            End With
            ' Exactly one end known (the flags sum to 1): the unknown end is placed from the known
            ' end using an angle measured at the known end and this edge's length. Id and ic from
            ' the edge stay fixed inside the angle loops, which only reload it, ig and ip.
            If CShort(diem(Id).ma + diem(ic).ma) = 1 Then
                ' Id known and ic unknown: look for an angle measured at Id (ig) whose forward
                ' point ip is ic and whose back point it is known.
                If diem(Id).ma = 1 And diem(ic).ma = 0 Then
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
                        ' Bearing from the back point to the station, plus the angle, plus Pi
                        ' gives the bearing of the new edge. Example: a back bearing of 1.0 rad
                        ' and an angle of 2.5 rad give 1.0 + 2.5 + 3.14159 = 6.6416, which is
                        ' reduced by 2 pi to 0.3584.
                        If ig = Id And ip = ic And diem(it).ma = 1 Then
                            xa = diem(it).X
                            ya = diem(it).Y
                            xb = diem(Id).X
                            yb = diem(Id).Y
                            sqrt = xb - xa
                            t = yb - ya
                            s = canh(i).s
                            ' mdTopo.alfa gets the x and y differences from the back point to the
                            ' station, and its result is treated as a bearing in radians.
                            alfa = mdTopo.alfa(sqrt, t)
                            alfa = alfa + goc(j).rad + Pi
                            If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                            ' tdt is given the station, the new bearing and the edge length, and
                            ' the placed point is then read from xi and yi.
                            tdt(xb, yb, alfa, s)
                            diem(ic).X = xi
                            diem(ic).Y = yi
                            diem(ic).ma = 1
                            ' Setting j to ngoc ends the For loop after this match, so the first
                            ' matching angle wins; m counts the placed point.
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                    ' The second search handles an angle recorded the other way round, with ic as
                    ' back point and a known forward point. The extra test on diem(ic).ma skips it
                    ' when the first search has already placed ic.
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
                        If ig = Id And it = ic And diem(ip).ma = 1 And diem(ic).ma = 0 Then
                            xa = diem(ip).X
                            ya = diem(ip).Y
                            xb = diem(Id).X
                            yb = diem(Id).Y
                            sqrt = xb - xa
                            t = yb - ya
                            s = canh(i).s
                            alfa = mdTopo.alfa(sqrt, t)
                            ' Here the angle is turned from the point being placed, so it is
                            ' subtracted: bearing from ip to Id, minus the angle, plus Pi.
                            alfa = alfa - goc(j).rad + Pi
                            If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                            tdt(xb, yb, alfa, s)
                            diem(ic).X = xi
                            diem(ic).Y = yi
                            diem(ic).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
                ' This is not an Else: after the block above places ic, both flags are 1, so this
                ' case is skipped for the same edge.
                If diem(Id).ma = 0 And diem(ic).ma = 1 Then
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
                        ' Mirror of the case above, with ic as the station and Id as the point to
                        ' place.
                        If ig = ic And ip = Id And diem(it).ma = 1 Then
                            xa = diem(it).X
                            ya = diem(it).Y
                            xb = diem(ic).X
                            yb = diem(ic).Y
                            sqrt = xb - xa
                            t = yb - ya
                            s = canh(i).s
                            alfa = mdTopo.alfa(sqrt, t)
                            alfa = alfa + goc(j).rad + Pi
                            If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                            tdt(xb, yb, alfa, s)
                            diem(Id).X = xi
                            diem(Id).Y = yi
                            diem(Id).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
                        ' The test on diem(Id).ma keeps this search from redoing a point the
                        ' previous search already placed.
                        If ig = ic And it = Id And diem(ip).ma = 1 And diem(Id).ma = 0 Then
                            xa = diem(ip).X
                            ya = diem(ip).Y
                            xb = diem(ic).X
                            yb = diem(ic).Y
                            sqrt = xb - xa
                            t = yb - ya
                            s = canh(i).s
                            alfa = mdTopo.alfa(sqrt, t)
                            alfa = alfa - goc(j).rad + Pi
                            If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                            tdt(xb, yb, alfa, s)
                            diem(Id).X = xi
                            diem(Id).Y = yi
                            diem(Id).ma = 1
                            j = ngoc
                            m = m + 1
                        End If
                    Next j
                End If
            End If
        Next i
        'PHƯƠNG PHÁP PVI GHC TRONG TRƯỜNG HỢP KHÁC
        For i = 0 To npvi - 1
            With pvi(i)
                dc(.dd, .dc)
            End With
            ' The inner loops below reload Id and ic from each canh(j), so the bearing's ends must
            ' survive in jd and jc for the comparisons.
            jd = Id                  'lưu giữ chỗ đứng của điểm
            jc = ic
            ' A bearing with exactly one known end is placed using the length of a measured edge
            ' joining the same two points, stored in either direction.
            If CShort(diem(jd).ma + diem(jc).ma) = 1 Then
                If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                    For j = 0 To ncanh - 1
                        With canh(j)
                            dc(.dd, .dc)
                        End With
                        If jd = Id And jc = ic Then
                            xb = diem(jd).X
                            yb = diem(jd).Y
                            s = canh(j).s
                            ' The bearing runs from jd to jc, so it is used unchanged when
                            ' starting from jd.
                            alfa = pvi(i).rad
                            tdt(xb, yb, alfa, s)
                            diem(jc).X = xi
                            diem(jc).Y = yi
                            diem(jc).ma = 1
                            j = ncanh
                            m = m + 1
                        End If
                    Next j
                    For j = 0 To ncanh - 1
                        With canh(j)
                            dc(.dd, .dc)
                        End With
                        ' Same placement when the matching edge is stored from jc to jd; only the
                        ' length is taken from it.
                        If jd = ic And jc = Id Then
                            xb = diem(jd).X
                            yb = diem(jd).Y
                            s = canh(j).s
                            alfa = pvi(i).rad
                            tdt(xb, yb, alfa, s)
                            diem(jc).X = xi
                            diem(jc).Y = yi
                            diem(jc).ma = 1
                            j = ncanh
                            m = m + 1
                        End If
                    Next j
                End If
                ' The known end here is jc, so jd is placed from jc with the bearing turned by pi
                ' and the same distance.
                If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                    For j = 0 To ncanh - 1
                        With canh(j)
                            dc(.dd, .dc)
                        End With
                        If jd = Id And jc = ic Then
                            xb = diem(jc).X
                            yb = diem(jc).Y
                            s = canh(j).s
                            alfa = pvi(i).rad
                            alfa = alfa + Pi
                            If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                            tdt(xb, yb, alfa, s)
                            diem(jd).X = xi
                            diem(jd).Y = yi
                            diem(jd).ma = 1
                            j = ncanh
                            m = m + 1
                        End If
                    Next j
                    For j = 0 To ncanh - 1
                        With canh(j)
                            dc(.dd, .dc)
                        End With
                        If jd = ic And jc = Id Then
                            xb = diem(jc).X
                            yb = diem(jc).Y
                            s = canh(j).s
                            alfa = pvi(i).rad
                            alfa = alfa + Pi
                            If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                            tdt(xb, yb, alfa, s)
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
        ' Phuong phap PVI GHC trong truong hop khong co toa do mot diem.
        For i = 0 To npvi - 1
            With pvi(i)
                dc(.dd, .dc)
            End With
            jd = Id : jc = ic
            ' Second bearing pass: a bearing with one known end and no measured edge between its
            ' ends gets its length from the scale of the network instead.
            If CShort(diem(jd).ma + diem(jc).ma) = 1 Then
                If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                    kt = 0
                    For j = 0 To ncanh - 1
                        With canh(j)
                            dc(.dd, .dc)
                        End With
                        ' And binds tighter than Or, so kt becomes 1 when any edge joins jd and jc
                        ' in either direction, and such bearings are left to the previous pass.
                        If jd = Id And jc = ic Or jd = ic And jc = Id Then kt = 1
                    Next j
                    If kt = 0 Then
                        xb = diem(jd).X
                        yb = diem(jd).Y
                        ' Trial placement at length 1, so that jc has coordinates before
                        ' Tinhtoadoluoidogoc is called.
                        s = 1
                        alfa = pvi(i).rad
                        tdt(xb, yb, alfa, s)
                        diem(jc).X = xi
                        diem(jc).Y = yi
                        diem(jc).ma = 1
                        Call Tinhtoadoluoidogoc()
                        With canh(0)
                            ' After the call, the two ends of canh(0) are read back; its measured
                            ' length divided by their current distance gives the scale of the
                            ' trial placement.
                            dc(.dd, .dc)
                        End With
                        Xd = diem(Id).X
                        Xc = diem(ic).X
                        Yd = diem(Id).Y
                        Yc = diem(ic).Y
                        sqrt = Xc - Xd : t = Yc - Yd
                        s = sqrt * sqrt + t * t
                        s = Math.Sqrt(s)
                        ' Because the trial length was 1, this ratio is itself the length to use.
                        ' Example: canh(0).s = 250 and a current distance of 125 give s = 2, so jc
                        ' is placed 2 units from jd. If the ends coincide, the Double division
                        ' gives Infinity or NaN instead of raising an error.
                        s = canh(0).s / s
                        xb = diem(jd).X
                        yb = diem(jd).Y
                        alfa = pvi(i).rad
                        tdt(xb, yb, alfa, s)
                        ' Overwrites the trial position of jc with the scaled one.
                        diem(jc).X = xi
                        diem(jc).Y = yi
                        diem(jc).ma = 1
                        m = m + 1
                    End If
                End If
                ' Mirror case: jc is known, so both the trial and the final position of jd are
                ' taken from jc with the bearing turned by Pi.
                If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                    kt = 0
                    For j = 0 To ncanh - 1
                        With canh(j)
                            dc(.dd, .dc)
                        End With
                        If jd = Id And jc = ic Or jd = ic And jc = Id Then kt = 1
                    Next j
                    If kt = 0 Then
                        xb = diem(jc).X
                        yb = diem(jc).Y
                        s = 1
                        alfa = pvi(i).rad
                        alfa = alfa + Pi
                        If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                        tdt(xb, yb, alfa, s)
                        diem(jd).X = xi
                        diem(jd).Y = yi
                        diem(jd).ma = 1
                        Call Tinhtoadoluoidogoc()
                        With canh(0)
                            dc(.dd, .dc)
                        End With
                        Xd = diem(Id).X
                        Xc = diem(ic).X
                        Yd = diem(Id).Y
                        Yc = diem(ic).Y
                        sqrt = Xc - Xd : t = Yc - Yd
                        s = sqrt * sqrt + t * t
                        s = Math.Sqrt(s)
                        ' Same scale rule as above: the ratio of measured to current length of
                        ' canh(0) becomes the distance from jc.
                        s = canh(0).s / s
                        xb = diem(jc).X
                        yb = diem(jc).Y
                        alfa = pvi(i).rad
                        alfa = alfa + Pi
                        If alfa > 6.28318530717958 Then alfa = alfa - 6.28318530717958
                        tdt(xb, yb, alfa, s)
                        diem(jd).X = xi
                        diem(jd).Y = yi
                        diem(jd).ma = 1
                        m = m + 1
                    End If
                End If
            End If
        Next i
        'PHUONG PHÁP GHG TRONG TRUONG HOP KHÁC
        For i = 0 To ngoc - 1
            With goc(i)
                tgp(.dt, .dg, .dp)
            End With
            jt = it                  'lưu giữ chỗ đứng của điểm
            jg = ig
            jp = ip
            ' Intersection from angles: an angle with exactly two of its three points known. jt,
            ' jg and jp keep those points because the inner loops reload it, ig and ip.
            If CShort(diem(it).ma + diem(ig).ma + diem(ip).ma) = 2 Then
                ' Unknown back point: this angle at jg is paired with an angle measured at jp
                ' whose back is jg and whose forward is jt, and ght gets jg and jp as its base.
                If diem(it).ma = 0 And diem(ig).ma = 1 And diem(ip).ma = 1 Then
                    xa = diem(ig).X
                    ya = diem(ig).Y
                    xb = diem(ip).X
                    yb = diem(ip).Y
                    goctrai = goc(i).rad
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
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
                ' Unknown forward point: the angle at jg is replaced by 2 pi minus itself (2.0 rad
                ' becomes 4.2832) and paired with an angle at jt from jg to jp. This inner loop
                ' sets it, ig and ip directly from goc(j) instead of calling tgp.
                If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                    xb = diem(jt).X
                    yb = diem(jt).Y
                    xa = diem(jg).X
                    ya = diem(jg).Y
                    goctrai = 6.28318530717958 - goc(i).rad
                    For j = 0 To ngoc - 1
                        it = CShort(goc(j).dt)
                        ig = CShort(goc(j).dg)
                        ip = CShort(goc(j).dp)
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
                ' Second try for an unknown jt when no pair was found above. The base is jg and
                ' jp, and the angle at jp from jt to jg is used. Each block retests the flags, so
                ' once a point is placed the later blocks skip it.
                If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                    xb = diem(jg).X
                    yb = diem(jg).Y
                    xa = diem(jp).X
                    ya = diem(jp).Y
                    gocphai = 6.28318530717958 - goc(i).rad
                    For j = 0 To ngoc - 1
                        it = CShort(goc(j).dt)
                        ig = CShort(goc(j).dg)
                        ip = CShort(goc(j).dp)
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
                ' When only one of the base angles is paired with the angle at the unknown point,
                ' the other base angle comes from the triangle sum. Example: goc(i).rad = 1.0 and
                ' goc(j).rad = 1.2 give gocphai = 3.1416 - 2.2 = 0.9416.
                If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                    xa = diem(jg).X
                    ya = diem(jg).Y
                    xb = diem(jp).X
                    yb = diem(jp).Y
                    goctrai = goc(i).rad
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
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
                ' Triangle-sum rule for an unknown jp: this angle at jg and the angle measured at
                ' jp give the angle at jt as goctrai.
                If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                    xa = diem(jt).X
                    ya = diem(jt).Y
                    xb = diem(jg).X
                    yb = diem(jg).Y
                    gocphai = goc(i).rad
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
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
        'PHUONG PHÁP GHN TRONG TRUONG HOP KHÁC
        For i = 0 To ngoc - 1
            With goc(i)
                tgp(.dt, .dg, .dp)
            End With
            jt = it                  'lưu giữ chỗ đứng của điểm
            jg = ig
            jp = ip
            If CShort(diem(it).ma + diem(ig).ma + diem(ip).ma) = 2 Then
                ' Station unknown, both sighted points known: the angle at jg from jt to jp is
                ' paired with a second angle at jg whose back point is jp and whose forward point
                ' is known. This gives ghn three known points and two angles.
                If diem(it).ma = 1 And diem(ig).ma = 0 And diem(ip).ma = 1 Then
                    xa = diem(it).X
                    ya = diem(it).Y
                    xb = diem(ip).X
                    yb = diem(ip).Y
                    goctrai = goc(i).rad
                    For j = 0 To ngoc - 1
                        With goc(j)
                            tgp(.dt, .dg, .dp)
                        End With
                        If it = jp And ig = jg And diem(ip).ma = 1 Then
                            Xc = diem(ip).X
                            Yc = diem(ip).Y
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
        'Phân tích đờng chuyền dốc đứng
        If dem > sdm Then
            ' Used only after more than sdm passes: a point is placed from two known points and
            ' the lengths of the two edges joining it to them.
            For i = 0 To ncanh - 1
                With canh(i)
                    dc(.dd, .dc)
                End With
                d1 = Id : c1 = ic
                ' Edge i must have exactly one known end. The four searches below cover the
                ' unknown end being c1 or d1, with edge j stored either way round.
                If CShort(diem(d1).ma + diem(c1).ma) = 1 Then
                    If diem(d1).ma = 1 Then
                        For j = 0 To ncanh - 1
                            If Not (i = j) Then
                                With canh(j)
                                    dc(.dd, .dc)
                                End With
                                d2 = Id : c2 = ic
                                ' Edge j must also have exactly one known end, so an edge with
                                ' both ends known never matches and an already known point is not
                                ' overwritten.
                                If CShort(diem(d2).ma + diem(c2).ma) = 1 Then
                                    If diem(d2).ma = 1 And c1 = c2 Then
                                        xa = diem(d1).X
                                        ya = diem(d1).Y
                                        xb = diem(d2).X
                                        yb = diem(d2).Y
                                        ' ghc gets the two known points, the lengths of edges i
                                        ' and j in that order, and the three point names; the
                                        ' placed point is read from xi and yi.
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, _
                                        diem(d1).Ten, diem(d2).Ten, diem(c1).Ten)
                                        diem(c1).X = xi
                                        diem(c1).Y = yi
                                        diem(c1).ma = 1
                                        j = ncanh
                                        m = m + 1
                                        ' Each placement lowers dem, which buys another pass.
                                        ' Example: with sdm = 3 and dem = 4, one placement leaves
                                        ' dem = 3, the test at Errol1 returns to label 1, and dem
                                        ' becomes 4 again, so this section runs once more.
                                        dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                        For j = 0 To ncanh - 1
                            If Not (i = j) Then
                                With canh(j)
                                    dc(.dd, .dc)
                                End With
                                d2 = Id : c2 = ic
                                If CShort(diem(d2).ma + diem(c2).ma) = 1 Then
                                    ' Same as the search above, but with edge j stored from c1
                                    ' towards its known end.
                                    If diem(c2).ma = 1 And c1 = d2 Then
                                        xa = diem(d1).X
                                        ya = diem(d1).Y
                                        xb = diem(c2).X
                                        yb = diem(c2).Y
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, _
                                        diem(d1).Ten, diem(c2).Ten, diem(c1).Ten)
                                        diem(c1).X = xi
                                        diem(c1).Y = yi
                                        diem(c1).ma = 1
                                        j = ncanh
                                        m = m + 1
                                        dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                    End If
                    If diem(c1).ma = 1 Then
                        For j = 0 To ncanh - 1
                            If Not (i = j) Then
                                With canh(j)
                                    dc(.dd, .dc)
                                End With
                                d2 = Id : c2 = ic
                                If CShort(diem(d2).ma + diem(c2).ma) = 1 Then
                                    ' Here d1 is the unknown end, shared with the end c2 of edge
                                    ' j, whose start is known.
                                    If diem(d2).ma = 1 And d1 = c2 Then
                                        xa = diem(c1).X
                                        ya = diem(c1).Y
                                        xb = diem(d2).X
                                        yb = diem(d2).Y
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, _
                                        diem(c1).Ten, diem(d2).Ten, diem(d1).Ten)
                                        diem(d1).X = xi
                                        diem(d1).Y = yi
                                        diem(d1).ma = 1
                                        j = ncanh
                                        m = m + 1
                                        dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                        For j = 0 To ncanh - 1
                            If Not (i = j) Then
                                With canh(j)
                                    dc(.dd, .dc)
                                End With
                                d2 = Id : c2 = ic
                                If CShort(diem(d2).ma + diem(c2).ma) = 1 Then
                                    ' Unknown d1 as the start of both edges; edge j's far end c2
                                    ' is the known point.
                                    If diem(c2).ma = 1 And d1 = d2 Then
                                        xa = diem(c1).X
                                        ya = diem(c1).Y
                                        xb = diem(c2).X
                                        yb = diem(c2).Y
                                        ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, _
                                        diem(c1).Ten, diem(c2).Ten, diem(d1).Ten)
                                        diem(d1).X = xi
                                        diem(d1).Y = yi
                                        diem(d1).ma = 1
                                        j = ncanh
                                        m = m + 1
                                        dem = dem - 1
                                    End If
                                End If
                            End If
                        Next j
                    End If
                End If
            Next i
        End If
        ' The route search runs only while m is still 0 and both angles and edges exist. Pairs of
        ' points with indices from sdm up are tried in order.
        If ngoc <> 0 And ncanh <> 0 And m = 0 Then
            'Phân tích đờng chuyền dốc
            For ii = sdm To nd - 2
                For kk = ii + 1 To nd - 1
                    Call Timtuyen(ii, kk)
                    ' The first pair for which Timtuyen returns True is passed to TinhToaDoTuyen,
                    ' and the jump to Errol1 skips all remaining pairs.
                    If Timtuyen(ii, kk) Then
                        Call TinhToaDoTuyen(ii, kk)
                        GoTo Errol1
                    End If
                Next kk
            Next ii
        End If
' The loop test below starts another pass at label 1 unless m has reached sdm or dem has passed
' sdm.
Errol1:
22:     If Not (m >= sdm Or dem > sdm) Then GoTo 1
        ' A dem above sdm here means the passes ran out before m reached sdm, and the user may
        ' load approximate coordinates instead.
        If dem > sdm Then
            If MsgBox("Chương trình không thể tính toạ độ gần đúng, đề nghị đọc toạ độ gần đúng từ tệp", _
            MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
                With dlgCommonDialogOpen
                    .Title = "Mở tệp toạ độ gần đúng của các điểm mới"
                    .FileName = ""
                    .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT" + _
                    "|Tất cả tệp ( *.* )|*.*"
                    .FilterIndex = 1
                    .ShowDialog()
                End With
                ' An empty file name sets Coloi and ends the routine without showing a failure
                ' message.
                If dlgCommonDialogOpen.FileName = "" Then
                    Coloi = True
                    Exit Sub
                Else
                    'Nhập toạ độ gần đúng của các điểm mới
                    FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
                    ' The file starts with a record count. Each following line is split by
                    ' TachXau, and MangXau(0), MangXau(1) and MangXau(2) are taken as name, X and
                    ' Y.
                    Input(1, ixoay)
                    For i = 0 To ixoay - 1
                        dong = LineInput(1)
                        Call TachXau(dong)
                        For j = 0 To sdm - 1
                            ' Only points with indices below sdm are matched, by trimmed name. The
                            ' first match wins, and names with no match are ignored.
                            If Trim(diem(j).Ten) = Trim(MangXau(0)) Then
                                ' A non-numeric field makes CDbl throw, which jumps to Errol,
                                ' where the file is closed.
                                diem(j).X = CDbl(MangXau(1))
                                diem(j).Y = CDbl(MangXau(2))
                                diem(j).ma = 1
                                m = m + 1
                                j = sdm
                            End If
                        Next j
                    Next i
                    ' With fewer records than sdm the remaining points must still be computed, so
                    ' dem is reset and the passes restart from label 1 with the loaded points as
                    ' known; m keeps its earlier count.
                    If ixoay < sdm Then
                        FileClose(1)
                        dem = 0
                        GoTo 1
                    End If
                    FileClose(1)
                    ' With at least sdm records, the loaded coordinates are accepted without
                    ' further passes.
                    GoTo Errol2
                End If
            End If
            ' Reached only when the user answers No; Coloi marks the failure, as on the other
            ' failure paths.
            Coloi = True
            MsgBox("Không tính được toạ độ gần đúng.", MsgBoxStyle.Critical, "Thông báo")
            Exit Sub
        End If
Errol2:
        Exit Sub
Errol:
        MsgBox("Không tìm được toạ độ điểm mới, đề nghị đọc lại hướng dẫn hoặc xem lại số liệu", MsgBoxStyle.Critical, "Thông báo")
        ' Coloi is set here as on the other failure paths, and file 1 is closed in case the error
        ' came while it was being read.
        Coloi = True
        FileClose(1)
    End Sub
#End Region
End Class
