' Computes plane coordinates for a survey network of points, measured angles and edges, and builds
' single rows of adjustment equations. Tinhtoadoluoidogoc solves unknown points by angle
' intersection and resection. Timtuyen traces a traverse route into Tuyen; TinhToaDoTuyen or
' Kiemtratuyen then walk that route by bearing and distance, and Kiemtratuyen also measures the
' misclosures fx, fy, fs and Fa. hcg and hcc each fill the coefficient array a and a weight in P
' for one observation indexed by the shared i. Loop counters, the point flags diem().ma and
' scratch values such as it, ig, ip, al, s, Xc and Yc are declared outside these methods, so each
' call overwrites what an earlier one left there.
Option Strict Off
Option Explicit On
Partial Friend Class frmBsmbtd
	Inherits System.Windows.Forms.Form
    '-----
    '----

    Private Sub Tinhtoadoluoidogoc()
        '-----Tinh toa do duoc tu giao hoi goc nguoc
        '-----Tinh giao hoi theo goc thang truoc khi tinh
        Dim Dem, tdem As Integer
        ' Dem counts solved points starting from 1, and tdem counts passes. The whole scan repeats
        ' through the ttt label because a point solved in one pass can complete the triangle
        ' needed for another.
        Dem = 1
        tdem = 0
ttt:
        tdem = tdem + 1
        For ii = 0 To ngoc - 1
            tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)
            ' After each inner tgp call, it, ig and ip are compared as the points of angle jj, so
            ' the points of angle ii are kept in jt, jg and jp for the later checks.
            jt = it : jg = ig : jp = ip
            ' Only angles with exactly two of their three points flagged known (ma = 1) are used
            ' here. With fewer known points there is no base line, and with all three known
            ' nothing is left to solve.
            If diem(it).ma + diem(ig).ma + diem(ip).ma = 2 Then
                ' Unknown first point: a second angle observed at jp from jg to jt gives both base
                ' angles of the triangle on base jg–jp. These go to ght, and the new point is read
                ' from xi and yi.
                If diem(it).ma = 0 And diem(ig).ma = 1 And diem(ip).ma = 1 Then
                    xa = diem(ig).X : ya = diem(ig).Y : xb = diem(ip).X : yb = diem(ip).Y : goctrai = goc(ii).rad
                    For jj = 0 To ngoc - 1
                        tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                        If it = jg And ig = jp And ip = jt Then
                            gocphai = goc(jj).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            ' Setting jj to ngoc ends the search after the first match. The flag
                            ' lets later angles in this same pass use the point as known.
                            diem(jt).X = xi : diem(jt).Y = yi : diem(jt).ma = 1 : jj = ngoc : Dem = Dem + 1
                        End If
                    Next
                End If

                ' Unknown first point when no angle at jp matched, since a success above has
                ' already set the flag. A matching angle observed at jt gives the angle at jp as
                ' Pi minus the two measured ones; for example, 1.2 and 0.9 rad leave about 1.04
                ' rad.
                If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                    xa = diem(jg).X : ya = diem(jg).Y : xb = diem(jp).X : yb = diem(jp).Y : goctrai = goc(ii).rad
                    For jj = 0 To ngoc - 1
                        tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                        If it = jp And ig = jt And ip = jg Then
                            gocphai = Pi - goc(jj).rad - goc(ii).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            diem(jt).X = xi : diem(jt).Y = yi : diem(jt).ma = 1 : jj = ngoc : Dem = Dem + 1
                        End If
                    Next
                End If
                ' Unknown last point: base jt–jg, with angle ii at jg as the right angle. A
                ' matching angle observed at jp supplies the left angle at jt as Pi minus both.
                If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                    xa = diem(jt).X : ya = diem(jt).Y : xb = diem(jg).X : yb = diem(jg).Y : gocphai = goc(ii).rad
                    For jj = 0 To ngoc - 1
                        tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                        If it = jg And ig = jp And ip = jt Then
                            goctrai = Pi - goc(jj).rad - goc(ii).rad
                            ght(xa, ya, xb, yb, goctrai, gocphai)
                            diem(jp).X = xi : diem(jp).Y = yi : diem(jp).ma = 1 : jj = ngoc : Dem = Dem + 1
                        End If
                    Next
                End If
            End If
        Next

        ' The second sweep solves an unknown middle point. It takes two angles at the same unknown
        ' station jg, one from jt to jp and the next from jp to a third known point, and passes
        ' three known points and two angles to ghn.
        For ii = 0 To ngoc - 1
            tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)
            jt = it : jg = ig : jp = ip
            If diem(it).ma + diem(ig).ma + diem(ip).ma = 2 Then
                If diem(it).ma = 1 And diem(ig).ma = 0 And diem(ip).ma = 1 Then
                    xa = diem(it).X : ya = diem(it).Y : xb = diem(ip).X : yb = diem(ip).Y : goctrai = goc(ii).rad
                    For jj = 0 To ngoc - 1
                        tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                        ' The chained angle must start where angle ii ends, share its station and
                        ' end on a known point.
                        If it = jp And ig = jg And diem(ip).ma = 1 Then
                            Xc = diem(ip).X : Yc = diem(ip).Y : gocphai = goc(jj).rad
                            ghn(xa, ya, xb, yb, Xc, Yc, goctrai, gocphai)
                            diem(jg).X = xi : diem(jg).Y = yi : diem(jg).ma = 1 : jj = ngoc : Dem = Dem + 1
                        End If
                    Next
                End If
            End If
        Next
        ' The scan repeats until Dem reaches sdm or more than sdm passes have run, which also ends
        ' it when nothing more can be solved. With sdm = 4 it stops after three solutions or after
        ' five passes.
        If Not (Dem >= sdm Or tdem > sdm) Then GoTo ttt
        ' Flags below sdm are cleared afterwards, so solved points keep their coordinates but
        ' count as unknown again for the next stage.
        For ii = 0 To sdm - 1
            diem(ii).ma = 0
        Next
    End Sub
    ''' <summary>
    ''' Fills Tuyen(1..ntuyen) with a route from dd and returns True only when the route ends at cc.
    ''' The first leg is an edge touching dd that has exactly one flagged endpoint. Each further leg
    ''' must leave the last point along an edge that has a measured angle at that point between the
    ''' previous point and the new one, stored in either order.
    ''' </summary>
    Function Timtuyen(ByRef dd As Short, ByRef cc As Short) As Boolean
        Dim dau, cuoi, truoc As Short
        For i = 0 To ncanh - 1
            dc(canh(i).dd, canh(i).dc)
            If diem(id).ma + diem(ic).ma = 1 Then
                ' If no edge qualifies, dau and cuoi stay 0, ntuyen keeps its earlier value, and
                ' the walk below starts from point 0.
                If id = dd Then dau = id : cuoi = ic : Tuyen(1) = dau : Tuyen(2) = cuoi : ntuyen = 2 : GoTo thoat_for
                If ic = dd Then dau = ic : cuoi = id : Tuyen(1) = dau : Tuyen(2) = cuoi : ntuyen = 2 : GoTo thoat_for
            End If
        Next
thoat_for:
        ' The walk goes on only while the last point's index is below sdm, so reaching any index
        ' at or above sdm ends the route.
        Do While cuoi < sdm
            truoc = cuoi
            For i = 0 To ncanh - 1
                dc(canh(i).dd, canh(i).dc)
                If id = cuoi Then
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If (ig = cuoi And it = dau And ip = ic) Or (ig = cuoi And it = ic And ip = dau) Then
                            ' Assigning ncanh to i ends the For loop after Next. dau moves to the
                            ' old last point, so the next angle is checked against the leg just
                            ' added.
                            ntuyen = ntuyen + 1 : Tuyen(ntuyen) = ic : dau = id : cuoi = ic : i = ncanh : GoTo thoat_for2 'Thoat ngay cac vong lap
                        End If
                    Next
                End If
thoat_for2:
                ' The same test with the edge stored the other way round.
                If ic = cuoi Then
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If (ig = cuoi And it = dau And ip = id) Or (ig = cuoi And it = id And ip = dau) Then
                            ntuyen = ntuyen + 1 : Tuyen(ntuyen) = id : dau = ic : cuoi = id : i = ncanh
                            GoTo thoat_for3
                        End If
                    Next
                End If
thoat_for3:
            Next
            ' A pass that appends nothing would repeat forever, so the walk stops at a dead end.
            If cuoi = truoc Then Exit Do
        Loop
        ' A route that stops at any index other than cc returns False.
        If cuoi = cc Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Places the route points when the second one is new. A first pass from Tuyen(1) with bearing
    ''' 0 gives a provisional end (Xc, Yc). The turn from that direction to the true dd–cc direction
    ''' then becomes the starting bearing of a second pass, which writes the final coordinates. The
    ''' rotation is measured about dd while the legs start at Tuyen(1), as Timtuyen leaves them
    ''' equal.
    ''' </summary>
    Private Sub TinhToaDoTuyen(ByRef dd As Short, ByRef cc As Short)
        '-----Biet diem moi va tinh diem moi theo goc goi tuyen
        Dim alphaD, alphaC As Double
        If Tuyen(2) < sdm Then
            'danh dau so diem biet toa do <2 la tuyen chua biet diem nao
            jj = 0
            For i = 1 To ntuyen
                If diem(Tuyen(i)).ma = 1 Then jj = jj + 1
            Next
            ' A route whose points are all flagged is left untouched.
            If jj = ntuyen Then Exit Sub
            al = 0
            DX = diem(cc).X - diem(dd).X : DY = diem(cc).Y - diem(dd).Y
            alphaD = alfa(DX, DY)
            'alphaD la goc tuyen len thang diem cuoi
            For jj = 1 To 2
                For j = 0 To ncanh - 1
                    dc(canh(j).dd, canh(j).dc)
                    ' s keeps its previous value if no edge joins the two points.
                    If (Tuyen(1) = id And Tuyen(2) = ic) Or (Tuyen(1) = ic And Tuyen(2) = id) Then s = canh(j).s : Exit For
                Next
                ' al is measured so that cos gives the X step and sin the Y step.
                diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Math.Cos(al)
                diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Math.Sin(al)
                ' Only the second pass flags points and increments m, so the first pass's
                ' provisional coordinates are overwritten before any point is marked known.
                If jj = 2 Then diem(Tuyen(2)).ma = 1 : m = m + 1
                'Tinh cac diem moi
                For i = 2 To ntuyen - 1
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        ' For an angle measured at Tuyen(i) from the previous point to the next,
                        ' the bearing advances by the angle plus Pi; stored the other way, the
                        ' angle enters negatively. Subtracting one turn leaves the cos and sin
                        ' used next unchanged.
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            Exit For
                        End If
                        If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            Exit For
                        End If
                    Next
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then s = canh(j).s : Exit For
                    Next
                    ' The last leg lands on the known end point, whose stored coordinates are
                    ' kept, so its computed position goes only to Xc and Yc.
                    If i < ntuyen - 1 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        If jj = 2 Then diem(Tuyen(i + 1)).ma = 1 : m = m + 1
                    Else
                        Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                    End If

                Next
                'Tua theo goc phuong vi D
                If jj = 1 Then
                    ' al becomes the turn from the provisional direction to the true one, wrapped
                    ' into 0 to 2π. For example, alphaD 0.2 and alphaC 0.5 give about 5.983. Only
                    ' direction is matched, so a length difference between the computed and true
                    ' ends is not spread over the route.
                    DX = Xc - diem(dd).X : DY = Yc - diem(dd).Y
                    alphaC = alfa(DX, DY)
                    'alphaC la goc ung voi cosin chi phuong diem cuoi
                    al = alphaD - alphaC : If al < 0 Then al = 6.28318530717958 + al
                End If
            Next jj
        End If
    End Sub
    ''' <summary>
    ''' Measures the misclosure of the route in one of three layouts, chosen by which end indices
    ''' are at or above sdm: known start and end points, a known start direction plus a known end
    ''' point, or known directions at both ends. fx and fy are the summed steps minus the true
    ''' offset, fs is their length and TongS is the route length. Fa is set only in the third
    ''' layout, and any other layout leaves all of them 0.
    ''' </summary>
    Private Sub Kiemtratuyen()
        On Error Resume Next
        al = 0 : TongS = 0 : fx = 0 : fy = 0 : fs = 0 : Fa = 0
        'Truong hop 1: Tuyen(1) >= Sdm And Tuyen(2) < Sdm And Tuyen(ntuyen - 1) < Sdm And Tuyen(ntuyen) >= Sdm
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked And ncanh <> 0 Then Call CaiChinhTriDo()
        ' The three conditions exclude each other through Tuyen(2) and Tuyen(ntuyen - 1), so at
        ' most one block runs.
        If (Tuyen(1) >= sdm And Tuyen(2) < sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm) Then
            'danh dau so diem biet toa do <2 la tuyen chua biet diem nao
            Dim ddau, ccuoi As Short
            ddau = Tuyen(1)
            ccuoi = Tuyen(ntuyen)
            DX = diem(ccuoi).X - diem(ddau).X : DY = diem(ccuoi).Y - diem(ddau).Y
            Dim alphaD, alphaC As Double
            alphaD = alfa(DX, DY)
            'alphaD la goc tuyen len thang diem cuoi
            For jj = 1 To 2
                For j = 0 To ncanh - 1
                    dc(canh(j).dd, canh(j).dc)
                    If (Tuyen(1) = id And Tuyen(2) = ic) Or (Tuyen(1) = ic And Tuyen(2) = id) Then s = canh(j).s : Exit For
                Next
                diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Math.Cos(al)
                diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Math.Sin(al)
                ' Unlike TinhToaDoTuyen, the second pass sums the X and Y steps and lengths and
                ' does not flag the points.
                If jj = 2 Then fx = fx + s * Math.Cos(al) : fy = fy + s * Math.Sin(al) : TongS = TongS + s
                'Tinh cac diem moi
                For i = 2 To ntuyen - 1
                    For j = 0 To ngoc - 1
                        tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            ' New bearing equals old bearing plus the measured angle minus Pi,
                            ' wrapped into 0 to 2π. For example, a straight-through angle of Pi
                            ' keeps the bearing.
                            al = al + goc(j).rad - Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            If al < 0 Then al = 6.28318530717958 + al
                            Exit For
                        End If
                        If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            If al < 0 Then al = 6.28318530717958 + al
                            Exit For
                        End If
                    Next
                    For j = 0 To ncanh - 1
                        dc(canh(j).dd, canh(j).dc)
                        If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then s = canh(j).s : Exit For
                    Next
                    If i < ntuyen - 1 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        If jj = 2 Then fx = fx + s * Math.Cos(al) : fy = fy + s * Math.Sin(al) : TongS = TongS + s
                    Else
                        Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        If jj = 2 Then fx = fx + s * Math.Cos(al) : fy = fy + s * Math.Sin(al) : TongS = TongS + s
                    End If
                Next
                'Tua theo goc phuong vi D
                If jj = 1 Then
                    DX = Xc - diem(ddau).X : DY = Yc - diem(ddau).Y
                    alphaC = alfa(DX, DY)
                    'alphaC la goc ung voi cosin chi phuong diem cuoi
                    al = alphaD - alphaC : If al < 0 Then al = 6.28318530717958 + al
                End If
                'Sai so khep dai va goc
                If jj = 2 Then
                    ' After the rotation, the computed end lies on the true direction, so the
                    ' misclosure lies along it. For example, a true offset of (100, 0) against
                    ' summed steps of (100.05, 0) gives fx 0.05 and fs 0.05.
                    fx = fx - (diem(ccuoi).X - diem(ddau).X)
                    fy = fy - (diem(ccuoi).Y - diem(ddau).Y)
                    fs = Math.Sqrt(fx * fx + fy * fy)
                End If
            Next jj
        End If
        'Truong hop 2: Tuyen(1) >= Sdm And Tuyen(2) >= Sdm And Tuyen(ntuyen - 1) < Sdm And Tuyen(ntuyen) >= Sdm
        If (Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm) Then
            'danh dau so diem biet toa do <2 la tuyen chua biet diem nao
            Dim ddau, ccuoi As Short
            ' The start direction comes from the two known points Tuyen(1) and Tuyen(2), so one
            ' pass with no rotation is enough, and the misclosure is taken between Tuyen(2) and
            ' Tuyen(ntuyen).
            ddau = Tuyen(2)
            ccuoi = Tuyen(ntuyen)
            DX = diem(Tuyen(2)).X - diem(Tuyen(1)).X : DY = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
            al = alfa(DX, DY)
            'al la goc phuong vi tu Tuyen(1) den Tuyen(2)
            For i = 2 To ntuyen - 1
                For j = 0 To ngoc - 1
                    tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                    If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                        al = al + goc(j).rad - Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    End If
                    If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                        al = al - goc(j).rad + Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    End If
                Next
                For j = 0 To ncanh - 1
                    dc(canh(j).dd, canh(j).dc)
                    If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then s = canh(j).s : Exit For
                Next
                If i < ntuyen - 1 Then
                    diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                    diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                    fx = fx + s * Math.Cos(al) : fy = fy + s * Math.Sin(al) : TongS = TongS + s
                Else
                    Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                    Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                    fx = fx + s * Math.Cos(al) : fy = fy + s * Math.Sin(al) : TongS = TongS + s
                End If
            Next
            'Sai so khep dai
            fx = fx - (diem(ccuoi).X - diem(ddau).X)
            fy = fy - (diem(ccuoi).Y - diem(ddau).Y)
            fs = Math.Sqrt(fx * fx + fy * fy)
        End If
        '-----------------------------------------------------
        'Truong hop 3: Tuyen(1) >= Sdm And Tuyen(2) >= Sdm And Tuyen(ntuyen - 1) >= Sdm And Tuyen(ntuyen) >= Sdm
        '-----------------------------------------------------
        If (Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) >= sdm And Tuyen(ntuyen) >= sdm) Then
            'danh dau so diem biet toa do <2 la tuyen chua biet diem nao
            Dim ddau, ccuoi As Short
            ddau = Tuyen(2)
            ' With a known pair at each end, the new points run from Tuyen(3) to Tuyen(ntuyen -
            ' 2), and the computed position of Tuyen(ntuyen - 1) is compared with its stored one.
            ccuoi = Tuyen(ntuyen - 1)
            DX = diem(Tuyen(2)).X - diem(Tuyen(1)).X : DY = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
            Dim alphaC As Double
            al = alfa(DX, DY)
            DX = diem(Tuyen(ntuyen)).X - diem(Tuyen(ntuyen - 1)).X : DY = diem(Tuyen(ntuyen)).Y - diem(Tuyen(ntuyen - 1)).Y
            alphaC = alfa(DX, DY)
            'alphaC la goc phuong vi tu Tuyen(ntuyen - 1) den Tuyen(ntuyen)
            For i = 2 To ntuyen - 1
                For j = 0 To ngoc - 1
                    tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                    If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                        al = al + goc(j).rad - Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    End If
                    If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                        al = al - goc(j).rad + Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    End If
                Next
                For j = 0 To ncanh - 1
                    dc(canh(j).dd, canh(j).dc)
                    If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then s = canh(j).s : Exit For
                Next
                ' Points are written only up to Tuyen(ntuyen - 2). At i = ntuyen - 2 the step
                ' gives the computed Tuyen(ntuyen - 1) in Xc and Yc. At i = ntuyen - 1 al is only
                ' turned through the angle there, giving the computed closing direction.
                If i < ntuyen - 2 Then
                    diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                    diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                    fx = fx + s * Math.Cos(al) : fy = fy + s * Math.Sin(al) : TongS = TongS + s
                End If
                If i = ntuyen - 2 Then
                    Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                    Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                    fx = fx + s * Math.Cos(al) : fy = fy + s * Math.Sin(al) : TongS = TongS + s
                End If
            Next
            'Sai so goc va khep dai
            fx = fx - (diem(ccuoi).X - diem(ddau).X)
            fy = fy - (diem(ccuoi).Y - diem(ddau).Y)
            fs = Math.Sqrt(fx * fx + fy * fy)
            ' This difference is reduced to the range from minus pi to pi, so a small misclosure
            ' stays small.
            Fa = al - alphaC
            ' For example, al 6.2830 and alphaC 0.0001 differ by 6.2829, which the wrap turns into
            ' about -0.00029.
            If Fa > Pi Then Fa = Fa - 6.28318530717958
            If Fa < -Pi Then Fa = Fa + 6.28318530717958
        End If
    End Sub
    ''' <summary>
    ''' Fills row a for angle observation i with stations it, ig and ip. Columns 2k and 2k+1 hold
    ''' the X and Y coefficients of point k when k is below nd, and column 2*nd holds the computed
    ''' minus observed angle in arc seconds (648000/Pi per radian).
    ''' </summary>
    Private Sub hcg(ByRef it As Short, ByRef ig As Short, ByRef ip As Short)
        '-----Tinh Cac HS PT Cho GHTGT voi 3 diem bt , Tao ho so P chinh xac
        On Error Resume Next
        For j = 0 To nxd : a(j) = 0 : Next
        ' When mb is zero or negative, Po keeps whatever weight it held before.
        If mb > 0 Then Po = 1 / (mb * mb)
        P(i) = Po
        dxt = diem(it).X - diem(ig).X : dyt = diem(it).Y - diem(ig).Y
        alfaT = alfa(dxt, dyt)
        dxp = diem(ip).X - diem(ig).X : dyp = diem(ip).Y - diem(ig).Y
        alfaP = alfa(dxp, dyp)

        Dim Gtp As Double
        ' The wrap into 0 to 2π lets the difference be compared with goc(i).rad. For example,
        ' alfaT 5.9 and alfaP 0.3 give about 0.683.
        Gtp = alfaP - alfaT : If Gtp < 0 Then Gtp = 6.28318530717958 + Gtp
        '--------------Dong goc ---------------
        a(2 * nd) = (Gtp - goc(i).rad) * 648000.0# / Pi
        st = dxt * dxt + dyt * dyt : sp = dxp * dxp + dyp * dyp
        Dim gct, gcp, gvt, gvp As Double
        ' Each direction's derivatives are scaled by ro over the squared length. The station ig
        ' takes the difference of the two direction terms, while it and ip take one term each with
        ' opposite signs.
        gct = ro * dyt / st : gcp = ro * dyp / sp
        gvt = -ro * dxt / st : gvp = -ro * dxp / sp
        If it < nd Then a(2 * it) = gct : a(2 * it + 1) = gvt
        If ig < nd Then a(2 * ig) = gcp - gct : a(2 * ig + 1) = gvp - gvt
        If ip < nd Then a(2 * ip) = -gcp : a(2 * ip + 1) = -gvp
    End Sub
    ''' <summary>
    ''' Fills row a for edge observation i between id and ic. The constant is the computed minus
    ''' observed length, and the coefficients are the direction cosines, negative for id and
    ''' positive for ic, again only for points below nd. The weight goes to P(i + ngoc), after the
    ''' ngoc angle weights.
    ''' </summary>
    Private Sub hcc(ByRef id As Short, ByRef ic As Short)
        '-----Tinh Cac Ho So PT Cho canh giua , Tao ho so P chinh xac
        On Error Resume Next
        Xd = diem(id).X : Xc = diem(ic).X : Yd = diem(id).Y : Yc = diem(ic).Y
        ' s, Xc, Yc, DX and DY are shared with the route code, so this call overwrites them.
        DX = Xc - Xd : DY = Yc - Yd : s = DX * DX + DY * DY : s = Math.Sqrt(s)

        Dim csa, csb As Double
        csa = DX / s : csb = DY / s
        For j = 0 To nxd : a(j) = 0 : Next

        ' With msa 2 and msb 2 on an edge of length 1000, this form gives Po = sqrt(8) and a
        ' weight of 1e6/8 = 125000, while the sum form below gives 0.004 and 62500. If neither
        ' text matches or both errors are 0, P(i + ngoc) is not written.
        If CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" And (msa * msa + msb * msb) <> 0 Then
            Po = Math.Sqrt(msa * msa + msb * msb * canh(i).s * canh(i).s / 1000000.0#)
            Po = 1000000.0# / (Po * Po)
            P(i + ngoc) = Po
        End If
        If CboSSCanh.Text = "mD=+/-(a+b.ppm)" And (msa * msa + msb * msb) <> 0 Then
            Po = msa / 1000.0# + msb * canh(i).s / 1000000.0#
            Po = 1 / (Po * Po)
            P(i + ngoc) = Po
        End If
        a(2 * nd) = s - canh(i).s
        '----------------------
        If id < nd Then
            a(2 * id) = -csa : a(2 * id + 1) = -csb
        End If
        If ic < nd Then
            a(2 * ic) = csa : a(2 * ic + 1) = csb
        End If
    End Sub
End Class
