' Computes approximate coordinates for the points held in diem, where ma = 1 marks a point with
' coordinates and ma = 0 one still to be found. Each pass of the main loop tries these steps in
' order: an edge plus a known angle, an azimuth plus an edge, an azimuth scaled from canh(0),
' two-angle solutions through ght, three-point solutions through ghn and, late on, two-length
' solutions through ghc. Each result is taken from the shared xi and yi, written into diem and
' counted in m. The helpers, the loop variables and the working coordinates are declared outside
' this method and pass values through those shared fields. The loop stops once m reaches sdm or
' the pass count exceeds sdm; in the second case the user may load coordinates from a file, and
' the loop reruns if that file covers fewer than sdm points.
Option Strict Off
Option Explicit On
Partial Friend Class frmBsmbpt
	Inherits System.Windows.Forms.Form

    '----- Chuong trinh tinh toa do gan dung cac diem moi
	'----------------------------------------------------------------

    Private Sub TinhToaDoGanDung()
        ' Any runtime error below, including one while reading the coordinate file, jumps to
        ' LoiToaDoGanDung.
        On Error GoTo LoiToaDoGanDung
        '     Đếm số điểm mà chương trình có thể tính được toạ độ gần đúng
        Dim DanhSoVong_TinhToaDoGanDung As Integer
        ' Used in the third pass as a flag: set to 1 when some edge joins the two ends of an
        ' azimuth.
        Dim Songoc As Integer
        ' m is not reset at the start of each pass, so the stop test compares a running total with
        ' sdm. The file branch also adds to m before it jumps back to label 1.
        m = 0
        DanhSoVong_TinhToaDoGanDung = 0
1:
        ' The pass counter goes up on every pass, and the only ways out are the tests at the
        ' bottom of the pass or an error.
        While True
            DanhSoVong_TinhToaDoGanDung = DanhSoVong_TinhToaDoGanDung + 1
            For i = 0 To ncanh - 1
                id = canh(i).id : ic = canh(i).ic
                ' A sum of exactly 1 selects edges with one known end and one unknown end. The
                ' unknown end is placed from the known one using the edge length s.
                If diem(id).ma + diem(ic).ma = 1 Then
                    If diem(id).ma = 1 And diem(ic).ma = 0 Then
                        ' Looks for an angle at the known end id whose backsight it is known and
                        ' whose forward point is ic. Setting j = ngoc after a match ends the
                        ' search.
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If ig = id And ip = ic And diem(it).ma = 1 Then
                                xa = diem(it).X : ya = diem(it).Y
                                xb = diem(id).X : yb = diem(id).Y
                                dx = xb - xa : dy = yb - ya : s = canh(i).s
                                al = mdTopo.alfa(dx, dy)
                                ' alfa gives the direction from it to id. Adding Pi turns it back
                                ' from id towards it, and adding the angle swings it onto ic.
                                ' Example: direction 1.0 and angle 3.0 give 1.0 + 3.0 + 3.1416 =
                                ' 7.1416, which the next line brings to 0.8584.
                                al = al + goc(j).rad + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                ' tdt gets a start point, a direction and a distance and leaves
                                ' the new point in xi and yi. Those values are stored before ic is
                                ' flagged known.
                                tdt(xb, yb, al, s) : diem(ic).X = xi : diem(ic).Y = yi : diem(ic).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            ' This search covers the angle the other way round, with ic as the
                            ' backsight and a known forward point, so the angle is subtracted. The
                            ' diem(ic).ma = 0 test skips it once the loop above has placed ic.
                            If ig = id And it = ic And diem(ip).ma = 1 And diem(ic).ma = 0 Then
                                xa = diem(ip).X : ya = diem(ip).Y
                                xb = diem(id).X : yb = diem(id).Y
                                dx = xb - xa : dy = yb - ya : s = canh(i).s
                                al = mdTopo.alfa(dx, dy)
                                al = al - goc(j).rad + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                tdt(xb, yb, al, s) : diem(ic).X = xi : diem(ic).Y = yi : diem(ic).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                    ' Mirror case: id is unknown and ic is known, so the roles of id and ic swap
                    ' in both searches.
                    If diem(id).ma = 0 And diem(ic).ma = 1 Then
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If ig = ic And ip = id And diem(it).ma = 1 Then
                                xa = diem(it).X : ya = diem(it).Y
                                xb = diem(ic).X : yb = diem(ic).Y
                                dx = xb - xa : dy = yb - ya : s = canh(i).s
                                al = mdTopo.alfa(dx, dy)
                                al = al + goc(j).rad + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                tdt(xb, yb, al, s) : diem(id).X = xi : diem(id).Y = yi : diem(id).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If ig = ic And it = id And diem(ip).ma = 1 And diem(id).ma = 0 Then
                                xa = diem(ip).X : ya = diem(ip).Y
                                xb = diem(ic).X : yb = diem(ic).Y
                                dx = xb - xa : dy = yb - ya : s = canh(i).s
                                al = mdTopo.alfa(dx, dy)
                                al = al - goc(j).rad + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                tdt(xb, yb, al, s) : diem(id).X = xi : diem(id).Y = yi : diem(id).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                End If
            Next i
            ' Second pass: an azimuth pvi(i) with one known end, plus an edge between the same two
            ' points in either orientation, gives the distance for one tdt step.
            For i = 0 To npvi - 1
                jd = pvi(i).id : jc = pvi(i).ic
                If diem(jd).ma + diem(jc).ma = 1 Then
                    If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                        For j = 0 To ncanh - 1
                            id = canh(j).id : ic = canh(j).ic
                            If jd = id And jc = ic Then
                                xb = diem(jd).X : yb = diem(jd).Y
                                s = canh(j).s : al = pvi(i).rad
                                tdt(xb, yb, al, s) : diem(jc).X = xi : diem(jc).Y = yi : diem(jc).ma = 1 : j = ncanh : m = m + 1
                            End If
                        Next j
                        ' Same lookup for an edge stored in the opposite orientation to the
                        ' azimuth.
                        For j = 0 To ncanh - 1
                            id = canh(j).id : ic = canh(j).ic
                            If jd = ic And jc = id Then
                                xb = diem(jd).X : yb = diem(jd).Y
                                s = canh(j).s : al = pvi(i).rad
                                tdt(xb, yb, al, s) : diem(jc).X = xi : diem(jc).Y = yi : diem(jc).ma = 1 : j = ncanh : m = m + 1
                            End If
                        Next j
                    End If
                    If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                        For j = 0 To ncanh - 1
                            id = canh(j).id : ic = canh(j).ic
                            If jd = id And jc = ic Then
                                xb = diem(jc).X : yb = diem(jc).Y
                                ' Going from the end point jc back to jd runs against the azimuth,
                                ' which is why Pi is added.
                                s = canh(j).s : al = pvi(i).rad : al = al + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                tdt(xb, yb, al, s) : diem(jd).X = xi : diem(jd).Y = yi : diem(jd).ma = 1 : j = ncanh : m = m + 1
                            End If
                        Next j
                        For j = 0 To ncanh - 1
                            id = canh(j).id : ic = canh(j).ic
                            If jd = ic And jc = id Then
                                xb = diem(jc).X : yb = diem(jc).Y
                                s = canh(j).s : al = pvi(i).rad : al = al + Pi
                                If al > 6.28318530717958 Then al = al - 6.28318530717958
                                tdt(xb, yb, al, s) : diem(jd).X = xi : diem(jd).Y = yi : diem(jd).ma = 1 : j = ncanh : m = m + 1
                            End If
                        Next j
                    End If
                End If
            Next i
            ' Third pass: handles azimuths whose two points are joined by no edge, so the code has
            ' no length for that leg.
            For i = 0 To npvi - 1
                jd = pvi(i).id : jc = pvi(i).ic
                If diem(jd).ma + diem(jc).ma = 1 Then
                    If diem(jd).ma = 1 And diem(jc).ma = 0 Then
                        Songoc = 0
                        For j = 0 To ncanh - 1
                            id = canh(j).id : ic = canh(j).ic
                            If (jd = id And jc = ic) Or (jd = ic And jc = id) Then Songoc = 1
                        Next j
                        If Songoc = 0 Then
                            xb = diem(jd).X : yb = diem(jd).Y
                            ' The unknown point is first placed at distance 1 along the azimuth,
                            ' and Tinhtoadoluoidogoc is then called.
                            s = 1 : al = pvi(i).rad
                            tdt(xb, yb, al, s) : diem(jc).X = xi : diem(jc).Y = yi : diem(jc).ma = 1
                            Tinhtoadoluoidogoc()
                            id = canh(0).id : ic = canh(0).ic : Xd = diem(id).X : Xc = diem(ic).X
                            Yd = diem(id).Y : Yc = diem(ic).Y
                            ' The current layout length of canh(0) is compared with its stored
                            ' length to get a scale. Example: stored 500 and layout distance 2
                            ' give s = 250, and the point is placed again 250 along the same
                            ' azimuth.
                            dx = Xc - Xd : dy = Yc - Yd : s = dx * dx + dy * dy : s = Math.Sqrt(s)
                            s = canh(0).s / s
                            xb = diem(jd).X : yb = diem(jd).Y : al = pvi(i).rad
                            tdt(xb, yb, al, s) : diem(jc).X = xi : diem(jc).Y = yi : diem(jc).ma = 1 : m = m + 1
                        End If
                    End If
                    If diem(jd).ma = 0 And diem(jc).ma = 1 Then
                        Songoc = 0
                        For j = 0 To ncanh - 1
                            id = canh(j).id : ic = canh(j).ic
                            If (jd = id And jc = ic) Or (jd = ic And jc = id) Then Songoc = 1
                        Next j
                        If Songoc = 0 Then
                            xb = diem(jc).X : yb = diem(jc).Y
                            ' Same steps from the known end jc, travelling against the azimuth.
                            s = 1 : al = pvi(i).rad : al = al + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            tdt(xb, yb, al, s) : diem(jd).X = xi : diem(jd).Y = yi : diem(jd).ma = 1
                            Tinhtoadoluoidogoc()
                            id = canh(0).id : ic = canh(0).ic : Xd = diem(id).X : Xc = diem(ic).X
                            Yd = diem(id).Y : Yc = diem(ic).Y
                            dx = Xc - Xd : dy = Yc - Yd : s = dx * dx + dy * dy : s = Math.Sqrt(s)
                            s = canh(0).s / s
                            xb = diem(jc).X : yb = diem(jc).Y : al = pvi(i).rad : al = al + Pi
                            If al > 6.28318530717958 Then al = al - 6.28318530717958
                            tdt(xb, yb, al, s) : diem(jd).X = xi : diem(jd).Y = yi : diem(jd).ma = 1 : m = m + 1
                        End If
                    End If
                End If
            Next i
            ' Fourth pass: takes an angle goc(i) with backsight it, vertex ig and forward ip where
            ' exactly two of the three points are known. A second angle at the other known point
            ' lets ght fix the third point from a base running from (xa, ya) to (xb, yb) and the
            ' angles goctrai and gocphai.
            For i = 0 To ngoc - 1
                jt = goc(i).it : jg = goc(i).ig : jp = goc(i).ip
                ' The sum is checked once per angle, but each case below rechecks the flags. A
                ' later case with the same pattern therefore runs only if the earlier one found no
                ' matching angle.
                If diem(jt).ma + diem(jg).ma + diem(jp).ma = 2 Then
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xa = diem(jg).X : ya = diem(jg).Y : xb = diem(jp).X : yb = diem(jp).Y
                        goctrai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            ' Needs the angle measured at jp from jg to jt.
                            If it = jg And ig = jp And ip = jt Then
                                gocphai = goc(j).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai) : diem(jt).X = xi : diem(jt).Y = yi
                                diem(jt).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                    If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                        xb = diem(jt).X : yb = diem(jt).Y : xa = diem(jg).X : ya = diem(jg).Y
                        ' The known pair here is jt and jg, with the base running from jg to jt,
                        ' so the angle at jg is taken the other way round as 2π minus its value.
                        goctrai = 6.28318530717958 - goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If it = jg And ig = jt And ip = jp Then
                                gocphai = goc(j).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai) : diem(jp).X = xi : diem(jp).Y = yi
                                diem(jp).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                    ' Another route for an unknown jt: the base runs from jp to jg, the angle at
                    ' jg is reversed, and it is paired with the angle at jp from jt to jg.
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xb = diem(jg).X : yb = diem(jg).Y : xa = diem(jp).X : ya = diem(jp).Y
                        gocphai = 6.28318530717958 - goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If it = jt And ig = jp And ip = jg Then
                                goctrai = goc(j).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai) : diem(jt).X = xi : diem(jt).Y = yi
                                diem(jt).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                    ' When only the angle at jt itself is available, the angle at jp comes from
                    ' the triangle's angle sum. Example: 0.8 at jg and 1.2 at jt give gocphai =
                    ' 3.1416 - 1.2 - 0.8 = 1.1416.
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xa = diem(jg).X : ya = diem(jg).Y : xb = diem(jp).X : yb = diem(jp).Y
                        goctrai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If it = jp And ig = jt And ip = jg Then
                                gocphai = Pi - goc(j).rad - goc(i).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai) : diem(jt).X = xi : diem(jt).Y = yi
                                diem(jt).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                    ' Same angle-sum step for an unknown jp: the angles at jp and jg give goctrai
                    ' at jt, on the base from jt to jg.
                    If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                        xa = diem(jt).X : ya = diem(jt).Y : xb = diem(jg).X : yb = diem(jg).Y
                        gocphai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If it = jg And ig = jp And ip = jt Then
                                goctrai = Pi - goc(j).rad - goc(i).rad
                                ght(xa, ya, xb, yb, goctrai, gocphai) : diem(jp).X = xi : diem(jp).Y = yi
                                diem(jp).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                End If
            Next i
            ' Fifth pass: the vertex jg itself is unknown while both ends of goc(i) are known. A
            ' second angle at jg, starting at jp and ending at another known point ip, gives two
            ' angles towards three known points.
            For i = 0 To ngoc - 1
                jt = goc(i).it : jg = goc(i).ig : jp = goc(i).ip
                If diem(jt).ma + diem(jg).ma + diem(jp).ma = 2 Then
                    If diem(jt).ma = 1 And diem(jg).ma = 0 And diem(jp).ma = 1 Then
                        xa = diem(jt).X : ya = diem(jt).Y : xb = diem(jp).X : yb = diem(jp).Y
                        goctrai = goc(i).rad
                        For j = 0 To ngoc - 1
                            it = goc(j).it : ig = goc(j).ig : ip = goc(j).ip
                            If it = jp And ig = jg And diem(ip).ma = 1 Then
                                Xc = diem(ip).X : Yc = diem(ip).Y
                                gocphai = goc(j).rad
                                ' ghn gets the known points jt, jp and ip in that order, plus the
                                ' two angles, and leaves the vertex in xi and yi.
                                ghn(xa, ya, xb, yb, Xc, Yc, goctrai, gocphai)
                                diem(jg).X = xi : diem(jg).Y = yi : diem(jg).ma = 1 : j = ngoc : m = m + 1
                            End If
                        Next j
                    End If
                End If
            Next i
            If DanhSoVong_TinhToaDoGanDung > sdm Then       ' Nếu đếm được số vòng nhiều hơn số điểm thì kiểm tra số điểm mà chương trình tính được toạ độ cách rất gần đúng theo phương pháp cắt điểm đường thẳng
                ' Each ghc success lowers the pass counter by one, so the exit test does not fire
                ' and another pass follows. Example: with sdm = 3, pass 4 runs this block; one
                ' success brings the counter back to 3, and pass 4 runs again.
                For i = 0 To ncanh - 1
                    d1 = canh(i).id : c1 = canh(i).ic
                    If diem(d1).ma + diem(c1).ma = 1 Then
                        If diem(d1).ma = 1 Then
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id : c2 = canh(j).ic
                                    If diem(d2).ma + diem(c2).ma = 1 Then
                                        ' c1 = c2 means both edges end at the unknown point, so d1
                                        ' and d2 are the two known points.
                                        If diem(d2).ma = 1 And c1 = c2 Then
                                            xa = diem(d1).X : ya = diem(d1).Y
                                            xb = diem(d2).X : yb = diem(d2).Y
                                            ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(d1).Ten, diem(d2).Ten, diem(c1).Ten)
                                            diem(c1).X = xi : diem(c1).Y = yi : diem(c1).ma = 1 : j = ncanh : m = m + 1 : DanhSoVong_TinhToaDoGanDung = DanhSoVong_TinhToaDoGanDung - 1
                                        End If
                                    End If
                                End If
                            Next j
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id : c2 = canh(j).ic
                                    If diem(d2).ma + diem(c2).ma = 1 Then
                                        ' Here the second edge starts at the unknown point c1 and
                                        ' ends at the known c2.
                                        If diem(c2).ma = 1 And c1 = d2 Then
                                            xa = diem(d1).X : ya = diem(d1).Y
                                            xb = diem(c2).X : yb = diem(c2).Y
                                            ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(d1).Ten, diem(c2).Ten, diem(c1).Ten)
                                            diem(c1).X = xi : diem(c1).Y = yi : diem(c1).ma = 1 : j = ncanh : m = m + 1 : DanhSoVong_TinhToaDoGanDung = DanhSoVong_TinhToaDoGanDung - 1
                                        End If
                                    End If
                                End If
                            Next j
                        End If
                        ' Mirror case where d1 is the unknown point; the two inner loops cover a
                        ' second edge that ends at d1 or starts at d1.
                        If diem(c1).ma = 1 Then
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id : c2 = canh(j).ic
                                    If diem(d2).ma + diem(c2).ma = 1 Then
                                        If diem(d2).ma = 1 And d1 = c2 Then
                                            xa = diem(c1).X : ya = diem(c1).Y
                                            xb = diem(d2).X : yb = diem(d2).Y
                                            ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(c1).Ten, diem(d2).Ten, diem(d1).Ten)
                                            diem(d1).X = xi : diem(d1).Y = yi : diem(d1).ma = 1 : j = ncanh : m = m + 1 : DanhSoVong_TinhToaDoGanDung = DanhSoVong_TinhToaDoGanDung - 1
                                        End If
                                    End If
                                End If
                            Next j
                            For j = 0 To ncanh - 1
                                If i <> j Then
                                    d2 = canh(j).id : c2 = canh(j).ic
                                    If diem(d2).ma + diem(c2).ma = 1 Then
                                        If diem(c2).ma = 1 And d1 = d2 Then
                                            xa = diem(c1).X : ya = diem(c1).Y
                                            xb = diem(c2).X : yb = diem(c2).Y
                                            ghc(xa, ya, xb, yb, canh(i).s, canh(j).s, diem(c1).Ten, diem(c2).Ten, diem(d1).Ten)
                                            diem(d1).X = xi : diem(d1).Y = yi : diem(d1).ma = 1 : j = ncanh : m = m + 1 : DanhSoVong_TinhToaDoGanDung = DanhSoVong_TinhToaDoGanDung - 1
                                        End If
                                    End If
                                End If
                            Next j
                        End If
                    End If
                Next i
            End If
            '     Kiểm tra điều kiện dừng
            If ngoc <> 0 And ncanh <> 0 And m = 0 Then
                ' This runs only when angles and edges exist and no point has been placed yet in
                ' any pass. Index pairs from sdm to nd-1 are tried with Timtuyen, and the first
                ' pair it accepts goes to TinhToaDoTuyen, which ends the search.
                For ii = sdm To nd - 2
                    For kk = ii + 1 To nd - 1
                        Timtuyen(ii, kk)
                        If Timtuyen(ii, kk) = True Then TinhToaDoTuyen(ii, kk) : GoTo canhbao1
                    Next kk
                Next ii
            End If
canhbao1:
            '     end of -  Kiểm tra điều kiện dừng
22:
            ' m >= sdm means as many placements as there are new points have been made. A counter
            ' above sdm means sdm + 1 passes have run without reaching that total.
            If m >= sdm Or DanhSoVong_TinhToaDoGanDung > sdm Then Exit While

        End While
        ' Ket thuc vong lap
        If DanhSoVong_TinhToaDoGanDung > sdm Then
            ' Reached only when the passes ran out; the user chooses between loading coordinates
            ' from a file and giving up.
            If MsgBox("Chương trình không thể tính toạ độ gần đúng, đề nghị đọc toạ độ gần đúng từ tệp", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                With dlgCommonDialogOpen
                    .Title = "Mở tệp toạ độ gần đúng của các điểm mới "
                    .FileName = ""
                    .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
                    .FilterIndex = 1
                    .ShowDialog()
                End With
                ' An empty name sets Coloi and ends the routine without reading anything.
                If dlgCommonDialogOpen.FileName = "" Then Coloi = True : Exit Sub
                FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
                Dim soDiem As Short
                ' The file starts with the number of point lines that follow.
                Input(1, soDiem)

                For i = 0 To soDiem - 1
                    ' Each line is split by TachXau into MangXau and read as name, X and Y. It is
                    ' matched by trimmed name against the first sdm points, and lines naming no
                    ' such point are ignored.
                    dong = LineInput(1)
                    Call TachXau(dong)
                    For j = 0 To sdm - 1
                        If Trim(diem(j).Ten) = Trim(MangXau(0)) Then
                            diem(j).X = MangXau(1) : diem(j).Y = MangXau(2) : diem(j).ma = 1 : m = m + 1 : j = sdm
                        End If
                    Next j
                Next i
                ' If the file lists fewer than sdm points, the counter is reset and the loop
                ' starts again at label 1 to work out the rest from the loaded points, with m
                ' keeping its total.
                If soDiem < sdm Then DanhSoVong_TinhToaDoGanDung = 0 : FileClose(1) : GoTo 1 Else FileClose(1) : Exit Sub
            Else
                ' Declining the file leaves the points uncomputed and records the failure in
                ' Coloi.
                Coloi = True : MsgBox("Không tính được toạ độ gần đúng.", MsgBoxStyle.Critical, "Thông báo") : Exit Sub
            End If
        End If
        ' Normal end, reached when the loop stopped with m at or above sdm.
        Exit Sub
        ' Xu ly loi
LoiToaDoGanDung:
        ' File number 1 is closed first because the error may have occurred while the coordinate
        ' file was open.
        FileClose(1)
        MsgBox("Không tìm được toạ độ điểm mới, Đề nghị đọc lại hướng dẫn hoặc xem lại số liệu.", MsgBoxStyle.Critical, "Thông báo")
        Coloi = True
        Exit Sub
	End Sub
End Class
