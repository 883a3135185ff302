' Computes approximate coordinates for a plane survey network and builds the rows of its
' least-squares adjustment, all through form-level shared arrays. diem holds points with X, Y and
' a known flag ma, goc holds measured angles as back, vertex and forward point with a radian
' value, canh holds measured sides with length s, and Tuyen(1..ntuyen) holds the points of one
' traverse in order. Tinhtoadoluoidogoc fixes points from angles alone; Timtuyen walks a traverse
' out from a start point, TinhToaDoTuyen coordinates it and Kiemtratuyen measures its closure. hcg
' and hcc each fill the shared row a for one angle or side, picked by the shared index i, and
' store its weight in P. A traverse counts as reaching a known point at an index of sdm or above,
' and only points below nd own the unknown columns 2k and 2k+1 of a.
Imports System.Data.OleDb
Imports System.Math
Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form

#Region "Tinh toa do luoi do goc"
    ''' <summary>
    ''' Sweeps over all angles again and again, fixing any point that can be solved once the other
    ''' points of its angle have ma = 1. dem counts fixed points and starts at 1. The loop ends when
    ''' dem reaches sdm or after sdm + 1 sweeps, so a network that never connects still stops.
    ''' </summary>
    Private Sub Tinhtoadoluoidogoc()
        Dim lan As Integer
        Dim dem As Integer = 1
        lan = 0
        Do
            lan = lan + 1
            For ii = 0 To ngoc - 1
                ' After tgp, it, ig and ip are read as the back, vertex and forward point of angle
                ' ii. They are copied to jt, jg and jp because the inner search calls tgp again
                ' and overwrites them.
                Call tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)
                jt = it : jg = ig : jp = ip
                ' Only an angle with exactly two known points can add a point.
                If diem(it).ma + diem(ig).ma + diem(ip).ma = 2 Then
                    ' Back point unknown: the search looks for the triangle's angle at ii's
                    ' forward point, whose back is ii's vertex and whose forward is the unknown
                    ' point. ght is given the known base ig to ip and both base angles, and its
                    ' xi, yi become the new point.
                    If diem(it).ma = 0 And diem(ig).ma = 1 And diem(ip).ma = 1 Then
                        xa = diem(ig).X : ya = diem(ig).Y : xb = diem(ip).X : yb = diem(ip).Y
                        goctrai = (goc(ii).rad)
                        For jj = 0 To ngoc - 1
                            Call tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                            If it = jg And ig = jp And ip = jt Then
                                gocphai = (goc(jj).rad)
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi : diem(jt).Y = yi : diem(jt).ma = 1
                                ' Setting jj to ngoc ends the search at the first match.
                                jj = ngoc
                                dem = dem + 1
                            End If
                        Next jj
                    End If
                    ' Same unknown back point, reached only if no angle at the forward point was
                    ' found. It uses the angle at the unknown point instead, and the missing base
                    ' angle comes from the triangle sum. For example, angles of 1.2 and 0.9 rad
                    ' give 3.1416 - 2.1 = 1.0416 rad.
                    If diem(jt).ma = 0 And diem(jg).ma = 1 And diem(jp).ma = 1 Then
                        xa = diem(jg).X : ya = diem(jg).Y : xb = diem(jp).X : yb = diem(jp).Y
                        goctrai = (goc(ii).rad)
                        For jj = 0 To ngoc - 1
                            Call tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                            If it = jp And ig = jt And ip = jg Then
                                gocphai = Pi - goc(jj).rad - goc(ii).rad
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jt).X = xi : diem(jt).Y = yi : diem(jt).ma = 1
                                jj = ngoc
                                dem = dem + 1
                            End If
                        Next jj
                    End If
                    ' Forward point unknown, with base jt to jg: ii itself is the angle at jg. The
                    ' angle at the unknown point is looked up, and the angle at jt comes from the
                    ' triangle sum.
                    If diem(jt).ma = 1 And diem(jg).ma = 1 And diem(jp).ma = 0 Then
                        xa = diem(jt).X : ya = diem(jt).Y : xb = diem(jg).X : yb = diem(jg).Y
                        gocphai = (goc(ii).rad)
                        For jj = 0 To ngoc - 1
                            Call tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                            If it = jg And ig = jp And ip = jt Then
                                goctrai = Pi - goc(jj).rad - goc(ii).rad
                                Call ght(xa, ya, xb, yb, goctrai, gocphai)
                                diem(jp).X = xi : diem(jp).Y = yi : diem(jp).ma = 1
                                jj = ngoc
                                dem = dem + 1
                            End If
                        Next jj
                    End If
                End If
            Next ii
            ' Second sweep, for an unknown vertex whose two ends are known. It finds a
            ' neighbouring angle at the same vertex that starts at ii's forward point and ends at
            ' a known point C. ghn gets the three known points and both angles, and its xi, yi
            ' become the vertex.
            For ii = 0 To ngoc - 1
                Call tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)
                jt = it : jg = ig : jp = ip
                If diem(it).ma + diem(ig).ma + diem(ip).ma = 2 Then
                    If diem(it).ma = 1 And diem(ig).ma = 0 And diem(ip).ma = 1 Then
                        xa = diem(it).X : ya = diem(it).Y : xb = diem(ip).X : yb = diem(ip).Y
                        goctrai = (goc(ii).rad)
                        For jj = 0 To ngoc - 1
                            Call tgp(goc(jj).dt, goc(jj).dg, goc(jj).dp)
                            If it = jp And ig = jg And diem(ip).ma = 1 Then
                                Xc = diem(ip).X : Yc = diem(ip).Y
                                gocphai = (goc(jj).rad)
                                Call ghn(xa, ya, xb, yb, Xc, Yc, goctrai, gocphai)
                                diem(jg).X = xi : diem(jg).Y = yi : diem(jg).ma = 1
                                jj = ngoc
                                dem = dem + 1
                            End If
                        Next jj
                    End If
                End If
            Next ii
        Loop Until dem >= sdm Or lan > sdm
        ' Flags are cleared so later steps can reuse ma; the computed coordinates stay in diem.
        For ii = 0 To sdm - 1
            diem(ii).ma = 0
        Next ii
    End Sub
#End Region
    ''' <summary>
    ''' Builds in Tuyen a chain of points from dd. The first leg is a side with dd at one end and
    ''' exactly one end flagged known. Each later leg is a side from the current end Jz whose angle
    ''' at Jz, between the previous point and the new one, was measured in either orientation. The
    ''' walk stops at an index of sdm or above, or when a sweep adds nothing, and returns True only
    ''' if it stopped at cc.
    ''' </summary>
    Function Timtuyen(ByRef dd As Short, ByRef cc As Short) As Boolean
        Dim Iz, Jz, Jtruoc As Short
        For i = 0 To ncanh - 1
            Call dc(canh(i).dd, canh(i).dc)
            If diem(Id).ma + diem(ic).ma = 1 Then
                If Id = dd Then
                    Iz = Id : Jz = ic
                    Tuyen(1) = Iz : Tuyen(2) = Jz
                    ntuyen = 2 : Exit For
                End If
                If ic = dd Then
                    Iz = ic : Jz = Id
                    Tuyen(1) = Iz : Tuyen(2) = Jz
                    ntuyen = 2 : Exit For
                End If
            End If
        Next i
        ' Jtruoc detects a full sweep of sides that found no way on, ending the walk at a dead
        ' end.
        Do While Jz < sdm
            Jtruoc = Jz
            For i = 0 To ncanh - 1
                Call dc(canh(i).dd, canh(i).dc)
                If Id = Jz Then
                    For j = 0 To ngoc - 1
                        Call tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If ig = Jz And it = Iz And ip = ic Or ig = Jz And it = ic And ip = Iz Then
                            ntuyen = ntuyen + 1
                            Tuyen(ntuyen) = ic
                            Iz = Id : Jz = ic
                            ' Setting i to ncanh ends the side sweep, so each pass adds at most
                            ' one leg.
                            i = ncanh : Exit For
                        End If
                    Next j
                End If
                If ic = Jz Then
                    For j = 0 To ngoc - 1
                        Call tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If ig = Jz And it = Iz And ip = Id Or ig = Jz And it = Id And ip = Iz Then
                            ntuyen = ntuyen + 1
                            Tuyen(ntuyen) = Id
                            Iz = ic : Jz = Id
                            i = ncanh : Exit For
                        End If
                    Next j
                End If
            Next i
            If Jz = Jtruoc Then Exit Do
        Loop
        If Jz = cc Then Timtuyen = True Else Timtuyen = False
    End Function

#Region "Xu ly tuyen"
    ''' <summary>
    ''' Coordinates a traverse whose second point is unknown and whose known ends dd and cc give no
    ''' starting direction. Pass 1 runs it from a start azimuth of 0 and finds where the end lands,
    ''' in Xc, Yc. Pass 2 starts from ald minus that end's azimuth from dd, marking each point known
    ''' and counting it in m. For example, ald = 1.0 and a pass-1 azimuth of 0.4 give a start of 0.6
    ''' rad. Lengths are not scaled, so only the direction to the end is made to agree.
    ''' </summary>
    Private Sub TinhToaDoTuyen(ByRef dd As Short, ByRef cc As Short)
        Dim ald, al2 As Double
        If Tuyen(2) < sdm Then
            jj = 0
            For i = 1 To ntuyen
                If diem(Tuyen(i)).ma = 1 Then jj = jj + 1
            Next i
            ' Nothing to do if every point of the route already has ma = 1.
            If jj = ntuyen Then Exit Sub
            al = 0 : DX = diem(cc).X - diem(dd).X : DY = diem(cc).Y - diem(dd).Y
            ald = alfa(DX, DY)
            For jj = 1 To 2 '.. Tinh tu 2 phia
                '.Tinh goc tai diem dau
                For j = 0 To ncanh - 1
                    Call dc(canh(j).dd, canh(j).dc)
                    If Tuyen(1) = Id And Tuyen(2) = ic Or Tuyen(1) = ic And Tuyen(2) = Id Then
                        s = canh(j).s : Exit For
                    End If
                Next j
                diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Cos(al)
                diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Sin(al)
                If jj = 2 Then
                    diem(Tuyen(2)).ma = 1 : m = m + 1
                End If
                '.... Tinh goc phuong vi
                For i = 2 To ntuyen - 1
                    For j = 0 To ngoc - 1
                        Call tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        ' al is the azimuth of the incoming leg and al + Pi its reverse. Adding
                        ' the angle, measured from the back ray to the forward ray, gives the
                        ' outgoing azimuth; a stored angle running the other way round is
                        ' subtracted.
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            Exit For
                        ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            Exit For
                        End If
                    Next j
                    '.. Tinh canh
                    For j = 0 To ncanh - 1
                        Call dc(canh(j).dd, canh(j).dc)
                        If Tuyen(i) = Id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = Id Then
                            s = canh(j).s : Exit For
                        End If
                    Next j
                    ' The last point is already known, so its carried position goes only to Xc,
                    ' Yc.
                    If i < ntuyen - 1 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Sin(al)
                        If jj = 2 Then
                            diem(Tuyen(i + 1)).ma = 1 : m = m + 1
                        End If
                    Else
                        Xc = diem(Tuyen(i)).X + s * Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Sin(al)
                    End If
                Next i
                If jj = 1 Then
                    DX = (Xc - diem(dd).X) : DY = (Yc - diem(dd).Y)
                    al2 = alfa(DX, DY)
                    al = ald - al2
                    If al < 0 Then al = al + 6.28318530717958
                End If
            Next jj
        End If
    End Sub
#End Region
#Region "Kiem tra tuyen"
    ''' <summary>
    ''' Measures the closure of the traverse in Tuyen. fx and fy are the summed coordinate
    ''' increments minus the known end-minus-start difference, fs is their length, TongS is the
    ''' total length and Fa is the angular closure. Which block runs depends on which of Tuyen(1),
    ''' Tuyen(2), Tuyen(ntuyen-1) and Tuyen(ntuyen) are at sdm or above. The conditions differ on
    ''' Tuyen(2) or Tuyen(ntuyen-1), so at most one block runs, and every result stays 0 if none
    ''' does.
    ''' </summary>
    Private Sub Kiemtratuyen()
        Dim ald, al2 As Double
        Dim dau, cuoi As Short

        On Error Resume Next
        al = 0 : TongS = 0 : fx = 0 : fy = 0 : fs = 0 : Fa = 0
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then Call CaiChinhTriDo()
        ' Only the two end points are known. The two-pass rotation of TinhToaDoTuyen orients the
        ' traverse, and increments are summed only in pass 2, so fx and fy hold what rotation
        ' cannot remove.
        If Tuyen(1) >= sdm And Tuyen(2) < sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm Then
            dau = Tuyen(1) : cuoi = Tuyen(ntuyen)
            DX = (diem(cuoi).X - diem(dau).X) : DY = (diem(cuoi).Y - diem(dau).Y)
            ald = alfa(DX, DY)
            For jj = 1 To 2 '.. Tinh tu 2 phia
                '.Tinh goc tai diem dau
                For j = 0 To ncanh - 1
                    Call dc(canh(j).dd, canh(j).dc)
                    If Tuyen(1) = Id And Tuyen(2) = ic Or Tuyen(1) = ic And Tuyen(2) = Id Then
                        s = canh(j).s : Exit For
                    End If
                Next j
                diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Cos(al)
                diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Sin(al)
                If jj = 2 Then
                    fx = fx + s * Cos(al) : fy = fy + s * Sin(al) : TongS = TongS + s
                End If
                '.... Tinh goc phuong vi
                For i = 2 To ntuyen - 1
                    For j = 0 To ngoc - 1
                        Call tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            ' al - Pi gives the same outgoing direction as al + Pi in
                            ' TinhToaDoTuyen, one full turn apart. This version also wraps
                            ' negative values, so al stays in [0, 2pi).
                            al = al + goc(j).rad - Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            If al < 0 Then al = 6.28318530717958 + al
                            Exit For
                        ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + Pi
                            If al >= 6.28318530717958 Then al = al - 6.28318530717958
                            If al < 0 Then al = 6.28318530717958 + al
                            Exit For
                        End If
                    Next j
                    '.. Tinh canh
                    For j = 0 To ncanh - 1
                        Call dc(canh(j).dd, canh(j).dc)
                        If Tuyen(i) = Id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = Id Then
                            s = canh(j).s : Exit For
                        End If
                    Next j
                    If i < ntuyen - 1 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Sin(al)
                        If jj = 2 Then
                            fx = fx + s * Cos(al) : fy = fy + s * Sin(al) : TongS = TongS + s
                        End If
                    Else
                        Xc = diem(Tuyen(i)).X + s * Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Sin(al)
                        If jj = 2 Then
                            fx = fx + s * Cos(al) : fy = fy + s * Sin(al) : TongS = TongS + s
                        End If
                    End If
                Next i
                If jj = 1 Then
                    DX = (Xc - diem(dau).X) : DY = (Yc - diem(dau).Y)
                    al2 = alfa(DX, DY)
                    al = ald - al2
                    If al < 0 Then al = al + 6.28318530717958
                End If
                If jj = 2 Then
                    fx = fx - (diem(cuoi).X - diem(dau).X) : fy = fy - (diem(cuoi).Y - diem(dau).Y)
                    fs = Sqrt(fx * fx + fy * fy)
                End If
            Next jj
        End If
        ' The known leg Tuyen(1) to Tuyen(2) fixes the start azimuth, and the traverse runs from
        ' Tuyen(2) to Tuyen(ntuyen). There is no known closing direction, so Fa stays 0.
        If Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm Then
            dau = Tuyen(2)
            cuoi = Tuyen(ntuyen)
            DX = (diem(Tuyen(2)).X - diem(Tuyen(1)).X)
            DY = (diem(Tuyen(2)).Y - diem(Tuyen(1)).Y)
            al = alfa(DX, DY)
            For i = 2 To ntuyen - 1
                For j = 0 To ngoc - 1
                    Call tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                    If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                        al = al + goc(j).rad - Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                        al = al - goc(j).rad + Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    End If
                Next j
                '.... Tinh canh
                For j = 0 To ncanh - 1
                    Call dc(canh(j).dd, canh(j).dc)
                    If Tuyen(i) = Id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = Id Then
                        s = canh(j).s : Exit For
                    End If
                Next j
                If i < ntuyen - 1 Then
                    diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Cos(al)
                    diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Sin(al)
                    fx = fx + s * Cos(al) : fy = fy + s * Sin(al) : TongS = TongS + s
                Else
                    Xc = diem(Tuyen(i)).X + s * Cos(al)
                    Yc = diem(Tuyen(i)).Y + s * Sin(al)
                    fx = fx + s * Cos(al) : fy = fy + s * Sin(al) : TongS = TongS + s
                End If
            Next i
            fx = fx - (diem(cuoi).X - diem(dau).X)
            fy = fy - (diem(cuoi).Y - diem(dau).Y)
            fs = Sqrt(fx * fx + fy * fy)
        End If
        ' Known legs at both ends: the start azimuth comes from Tuyen(1) to Tuyen(2), and al2 is
        ' the known closing azimuth. Coordinates stop at Tuyen(ntuyen-1), but the angle loop goes
        ' one step further, so al ends as the carried azimuth of the closing leg.
        If Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) >= sdm And Tuyen(ntuyen) >= sdm Then
            dau = Tuyen(2)
            cuoi = Tuyen(ntuyen - 1)
            DX = (diem(Tuyen(2)).X - diem(Tuyen(1)).X)
            DY = (diem(Tuyen(2)).Y - diem(Tuyen(1)).Y)
            al = alfa(DX, DY)
            DX = (diem(Tuyen(ntuyen)).X - diem(Tuyen(ntuyen - 1)).X)
            DY = (diem(Tuyen(ntuyen)).Y - diem(Tuyen(ntuyen - 1)).Y)
            al2 = alfa(DX, DY)
            For i = 2 To ntuyen - 1
                For j = 0 To ngoc - 1
                    Call tgp(goc(j).dt, goc(j).dg, goc(j).dp)
                    If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                        al = al + goc(j).rad - Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                        al = al - goc(j).rad + Pi
                        If al >= 6.28318530717958 Then al = al - 6.28318530717958
                        If al < 0 Then al = 6.28318530717958 + al
                        Exit For
                    End If
                Next j
                '.... Tinh canh
                For j = 0 To ncanh - 1
                    Call dc(canh(j).dd, canh(j).dc)
                    If Tuyen(i) = Id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = Id Then
                        s = canh(j).s : Exit For
                    End If
                Next j
                ' When i = ntuyen - 1, neither branch runs and that step only updates al.
                If i < ntuyen - 2 Then
                    diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Cos(al)
                    diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Sin(al)
                    fx = fx + s * Cos(al) : fy = fy + s * Sin(al) : TongS = TongS + s
                End If
                If i = ntuyen - 2 Then
                    Xc = diem(Tuyen(i)).X + s * Cos(al)
                    Yc = diem(Tuyen(i)).Y + s * Sin(al)
                    fx = fx + s * Cos(al) : fy = fy + s * Sin(al) : TongS = TongS + s
                End If
            Next i
            fx = fx - (diem(cuoi).X - diem(dau).X)
            fy = fy - (diem(cuoi).Y - diem(dau).Y)
            fs = Sqrt(fx * fx + fy * fy)
            ' Fa is the angular closure in radians, carried azimuth minus known azimuth, reduced to
            ' the range from minus pi to pi.
            Fa = al - al2
            If Fa > Pi Then Fa = Fa - 6.28318530717958
            If Fa < -Pi Then Fa = Fa + 6.28318530717958
        End If
    End Sub
#End Region
#Region "Hieu chinh goc va canh"
    ''' <summary>
    ''' Fills a with one angle row for goc(i), using the shared i. The weight 1/mb^2 goes to P(i);
    ''' if mb is not positive, the previous Po is stored. a(2*nd) gets the computed angle minus the
    ''' measured one, in arc-seconds. Columns 2k and 2k+1 get the X and Y coefficients of each point
    ''' k below nd.
    ''' </summary>
    Private Sub hcg(ByRef it As Short, ByRef ig As Short, ByRef ip As Short)
        On Error Resume Next
        Dim k, l, m1, m2 As Double
        ' Clearing through nxd leaves zeros for the points outside this angle.
        For j = 0 To nxd : a(j) = 0 : Next j
        If mb > 0 Then Po = 1 / (mb * mb)
        P(i) = Po
        dxt = (diem(it).X - diem(ig).X) : dyt = (diem(it).Y - diem(ig).Y)
        alfaT = alfa(dxt, dyt)
        dxp = (diem(ip).X - diem(ig).X) : dyp = (diem(ip).Y - diem(ig).Y)
        alfaP = alfa(dxp, dyp)
        ' The computed angle is forward azimuth minus back azimuth, wrapped to [0, 2pi). For
        ' example, back 5.9 and forward 0.3 give -5.6 + 6.2832 = 0.6832 rad.
        m1 = (alfaP - alfaT)
        If m1 < 0 Then m1 = 6.28318530717958 + m1
        a(2 * nd) = (m1 - goc(i).rad) * 648000 / Pi
        st = dxt * dxt + dyt * dyt
        sp = dxp * dxp + dyp * dyp
        ' k and l are the back direction's coefficients and m2 and m1 the forward direction's,
        ' each ro times a coordinate difference over the squared side. m1 is reused here after
        ' holding the angle.
        k = ro * dyt / st
        m2 = ro * dyp / sp
        l = -ro * dxt / st
        m1 = -ro * dxp / sp
        If it < nd Then a(2 * it) = k : a(2 * it + 1) = l
        ' The vertex gets minus the sum of the back and forward coefficients, since moving all
        ' three points together leaves the angle unchanged.
        If ig < nd Then a(2 * ig) = m2 - k : a(2 * ig + 1) = m1 - l
        If ip < nd Then a(2 * ip) = -m2 : a(2 * ip + 1) = -m1
    End Sub
#End Region

#Region "Hieu chinh canh"
    ''' <summary>
    ''' Fills a with one distance row for canh(i). The free term is the distance from current
    ''' coordinates minus the measured length. The start point gets minus the direction cosines and
    ''' the end point plus them, again only for points below nd. The weight goes to P(i + ngoc),
    ''' after the angle weights. It is set only when CboSSCanh shows one of the two formulas and msa
    ''' or msb is nonzero; otherwise P keeps its value.
    ''' </summary>
    Private Sub hcc(ByRef id As Short, ByRef ic As Short)
        On Error Resume Next
        Dim b1, b2 As Double
        Xd = diem(id).X : Xc = diem(ic).X : Yd = diem(id).Y : Yc = diem(ic).Y
        DX = Xc - Xd : DY = Yc - Yd
        s = DX * DX + DY * DY
        s = Sqrt(s)
        b1 = DX / s
        b2 = DY / s
        For j = 0 To nxd : a(j) = 0 : Next j
        ' Root-sum-square form: msa = 2, msb = 2 and s = 1000 give sqrt(4 + 4) = 2.828, so the
        ' weight is 1000000 / 8 = 125000.
        If CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" And (msa * msa + msb * msb <> 0) Then
            Po = Sqrt((msa * msa) + msb * msb * canh(i).s * canh(i).s / 1000000)
            Po = 1000000 / (Po * Po)
            P(i + ngoc) = Po
        End If
        ' Linear form, where msa is divided by 1000 and msb times s by 1000000. The same values
        ' give 0.002 + 0.002 = 0.004, so the weight is 1 / 0.000016 = 62500.
        If CboSSCanh.Text = "mD=+/-(a+b.ppm)" And (msa * msa + msb * msb <> 0) Then
            Po = (msa / 1000) + (msb * canh(i).s / 1000000)
            Po = 1 / (Po * Po)
            P(i + ngoc) = Po
        End If
        a(2 * nd) = s - canh(i).s
        If id < nd Then a(2 * id) = -b1 : a(2 * id + 1) = -b2
        If ic < nd Then a(2 * ic) = b1 : a(2 * ic + 1) = b2
    End Sub

#End Region

End Class
