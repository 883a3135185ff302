' Builds and queries a triangulated surface of 3-D points. Triangulate runs an incremental
' Delaunay (Bowyer–Watson) pass over a 1-based Vertex array, using circum for each triangle's
' circumcentre and squared radius. It returns the triangles and also stores them in the module
' fields Tgiac and tPoints. WhichSide, Intersect, InTri, InCircle and InPolyline test sides,
' crossings and containment in the plane, and alfa gives a direction angle. Hns uses InTri to find
' the TIN triangle holding a point and passes its corners to HNoiSuy, which evaluates the plane
' through them.
Imports Autodesk.AutoCAD

Module mdTopo
    'Bien TIN va noi suy
    Public Structure TIN
        ''' <summary>
        ''' One triangle held by value: three corners, each with plan coordinates and elevation, as
        ''' read by Hns.
        ''' </summary>
        Dim x1 As Double
        Dim y1 As Double
        Dim z1 As Double
        Dim x2 As Double
        Dim y2 As Double
        Dim Z2 As Double
        Dim x3 As Double
        Dim y3 As Double
        Dim Z3 As Double
    End Structure
    'Bien dung trong thuat toan tam giac
    Public Structure Point_2D
        Dim X As Double
        Dim Y As Double
    End Structure
    ''' <summary>
    ''' Triangulate's ByRef parameter of the same name shadows this field, so the count it produces
    ''' lands here only if the caller passes this field in.
    ''' </summary>
    Public ntri As Integer
    Public Structure Vertex
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
    End Structure
    ''' <summary>
    ''' d1–d3 index the vertex array, cex/cey is the circumcentre and rad is the squared
    ''' circumradius from circum.
    ''' </summary>
    Public Structure Triangle
        Dim d1 As Integer
        Dim d2 As Integer
        Dim d3 As Integer
        Dim cex As Double
        Dim cey As Double
        Dim rad As Double
    End Structure
    Public Points As Integer
    ''' <summary>
    ''' Directed edge between two vertex indices. Triangulate marks deleted edges with 0, which
    ''' cannot clash with a real vertex because vertices start at 1.
    ''' </summary>
    Public Structure Edge
        Dim d1 As Long
        Dim d2 As Long
    End Structure
    Public tPoints As Integer
    Public dinh As Vertex()
    Public canh(0) As Edge
    Public Tgiac As Triangle()
    Public Structure PointInfo
        Dim PointName As String
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim Desc As String
    End Structure
    ''' <summary>
    ''' Intersects the perpendicular bisectors of p1p2 and p2p3, each written as y = k(x − b) + t,
    ''' with k = −Δx/Δy through the midpoint (b, t). A horizontal edge has a vertical bisector, so
    ''' xc is its midpoint x. For (0,0),(2,0),(0,2): k2 = 1, b2 = t2 = 1, so xc = yc = 1 and r = 2.
    ''' Collinear points return False with centre p1 and r = 10^12.
    ''' </summary>
    Public Function circum(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, _
                            ByVal x3 As Double, ByVal y3 As Double, ByRef xc As Double, _
                            ByRef yc As Double, ByRef r As Double) As Boolean
        Dim dx, dy As Double
        Dim k1, k2 As Double
        Dim b1, b2, t1, t2 As Double
        Dim i As Boolean

        i = True
        If System.Math.Abs(y1 - y2) < 0.000001 AndAlso System.Math.Abs(y2 - y3) < 0.000001 Then
            i = False
            xc = x1
            yc = y1
            r = 10 ^ 12
        Else
            If System.Math.Abs(y2 - y1) < 0.000001 Then
                k2 = -(x3 - x2) / (y3 - y2)
                b2 = (x2 + x3) / 2
                t2 = (y2 + y3) / 2
                xc = (x2 + x1) / 2
                yc = k2 * (xc - b2) + t2
            Else
                If System.Math.Abs(y3 - y2) < 0.000001 Then
                    k1 = -(x2 - x1) / (y2 - y1)
                    b1 = (x1 + x2) / 2
                    t1 = (y1 + y2) / 2
                    xc = (x3 + x2) / 2
                    yc = k1 * (xc - b1) + t1
                Else
                    k1 = -(x2 - x1) / (y2 - y1)
                    k2 = -(x3 - x2) / (y3 - y2)
                    If System.Math.Abs(k1 - k2) < 0.000001 Then
                        i = False
                        xc = x1
                        yc = y1
                        r = 10 ^ 12
                    Else
                        b1 = (x1 + x2) / 2
                        b2 = (x2 + x3) / 2
                        t1 = (y1 + y2) / 2
                        t2 = (y2 + y3) / 2
                        xc = (k1 * b1 - k2 * b2 + t2 - t1) / (k1 - k2)
                        yc = k1 * (xc - b1) + t1
                    End If
                End If
            End If
        End If
        ' r is the squared distance from p2 to the centre, not the radius. Collinear points keep
        ' the large r set above.
        If i Then
            dx = x2 - xc
            dy = y2 - yc
            r = dx * dx + dy * dy
        End If
        Return i
    End Function

    ''' <summary>
    ''' Points must sit in pt(1)..pt(npts) with UBound(pt) ≥ npts. Three slots are appended for the
    ''' enclosing triangle and, since pt is ByRef, they stay in the caller's array. Live triangles
    ''' are tr(1)..tr(ntri); tr(0) is unused and the array may be longer, so callers must use ntri
    ''' rather than UBound.
    ''' </summary>
    Public Function Triangulate(ByRef npts As Integer, ByRef pt() As Vertex, ByRef ntri As Integer) As Triangle()
        Dim tr(4) As Triangle
        Dim sold As Double
        Dim c As Edge()
        ReDim c(0)
        Dim i, j, k As Integer
        Dim Meter As New Autodesk.AutoCAD.Runtime.ProgressMeter

        Meter.Start("CalviMex đang tạo lưới tam giác...")
        Meter.SetLimit(npts)


        Dim xmin, xmax, ymin, ymax As Double
        Dim sw, sh, xc, yc As Double
        Dim dx, dy As Double
        Dim inside As Boolean
        Dim nc As Integer
        xmin = pt(1).X
        xmax = xmin
        ymin = pt(1).Y
        ymax = ymin
        For i = 2 To npts
            If pt(i).X < xmin Then xmin = pt(i).X
            If pt(i).X > xmax Then xmax = pt(i).X
            If pt(i).Y < ymin Then ymin = pt(i).Y
            If pt(i).Y > ymax Then ymax = pt(i).Y
        Next i
        'Xac dinh hinh chu nhat boc cac diem
        sw = xmax - xmin
        sh = ymax - ymin
        ' The enclosing triangle is sized from the larger side. For x 0–10 and y 0–4: sold = 10,
        ' the centre is (5, 2) and the corners are (−15, −8), (5, 22), (25, −8), which enclose the
        ' box.
        If sw > sh Then
            sold = sw
        Else
            sold = sh
        End If
        xc = (xmax + xmin) / 2
        yc = (ymax + ymin) / 2
        ReDim Preserve pt(UBound(pt) + 3)
        pt(npts + 1).X = xc - 2 * sold
        pt(npts + 1).Y = yc - sold
        pt(npts + 2).X = xc
        pt(npts + 2).Y = yc + 2 * sold
        pt(npts + 3).X = xc + 2 * sold
        pt(npts + 3).Y = yc - sold
        tr(1).d1 = npts + 1
        tr(1).d2 = npts + 2
        tr(1).d3 = npts + 3
        ntri = 1
        Call circum(pt(tr(1).d1).X, pt(tr(1).d1).Y, pt(tr(1).d2).X, pt(tr(1).d2).Y, pt(tr(1).d3).X, _
        pt(tr(1).d3).Y, tr(1).cex, tr(1).cey, tr(1).rad)
        ' Each point in turn removes every triangle whose circumcircle strictly contains it and
        ' collects their edges. Shared edges are cancelled, and each remaining boundary edge is
        ' joined to point i.
        For i = 1 To npts
            Meter.MeterProgress()
            j = 0
            nc = 0
            xc = pt(i).X
            yc = pt(i).Y
            Do
                j = j + 1
                dx = tr(j).cex - xc
                dy = tr(j).cey - yc
                ' Squared distance is compared because rad is already squared.
                If dx * dx + dy * dy < tr(j).rad Then
                    If UBound(c) < nc + 3 Then
                        ReDim Preserve c(UBound(c) + 200)
                    End If
                    c(nc + 1).d1 = tr(j).d1
                    c(nc + 1).d2 = tr(j).d2
                    c(nc + 2).d1 = tr(j).d2
                    c(nc + 2).d2 = tr(j).d3
                    c(nc + 3).d1 = tr(j).d3
                    c(nc + 3).d2 = tr(j).d1
                    nc = nc + 3
                    ' Moves the last triangle into slot j and steps j back so that the moved
                    ' triangle is tested too; the order of tr is not kept.
                    tr(j) = tr(ntri)
                    j = j - 1
                    ntri = ntri - 1
                End If
            Loop While j < ntri
            For j = 1 To nc - 1
                If c(j).d1 <> 0 And c(j).d2 <> 0 Then
                    For k = j + 1 To nc
                        If c(k).d1 <> 0 And c(k).d2 <> 0 Then
                            ' An edge listed a→b by one removed triangle and b→a by another lies
                            ' inside the cavity, so both copies are zeroed.
                            If c(j).d1 = c(k).d2 Then
                                If c(j).d2 = c(k).d1 Then
                                    c(j).d1 = 0
                                    c(j).d2 = 0
                                    c(k).d1 = 0
                                    c(k).d2 = 0
                                End If
                            End If
                        End If
                    Next k
                End If
            Next j
            For j = 1 To nc
                If c(j).d1 <> 0 And c(j).d2 <> 0 Then
                    If UBound(tr) < ntri + 1 Then
                        ReDim Preserve tr(UBound(tr) + 2000)
                    End If
                    ntri = ntri + 1
                    tr(ntri).d1 = c(j).d1
                    tr(ntri).d2 = c(j).d2
                    ' The new triangle keeps the boundary edge's direction and adds the inserted
                    ' point.
                    tr(ntri).d3 = i

                    inside = circum(pt(tr(ntri).d1).X, pt(tr(ntri).d1).Y, pt(tr(ntri).d2).X, pt(tr(ntri).d2).Y, _
                                pt(tr(ntri).d3).X, pt(tr(ntri).d3).Y, tr(ntri).cex, tr(ntri).cey, tr(ntri).rad)
                End If
            Next j
        Next i
        'Loai bo nhung tam giac khong hop le
        i = 0
        Do
            i = i + 1
            ' Indices above npts are corners of the enclosing triangle, so such triangles are
            ' dropped with the same move-last-and-recheck step.
            If tr(i).d1 > npts Or tr(i).d2 > npts Or tr(i).d3 > npts Then
                tr(i) = tr(ntri)
                i = i - 1
                ntri = ntri - 1
            End If
        Loop While i < ntri
        Meter.Stop()
        Triangulate = tr
        Tgiac = tr
        tPoints = npts
    End Function
    ''' <summary>
    ''' Angle of (DX, DY) counter-clockwise from +X, in radians within [0, 2π). The signs pick the
    ''' quadrant and Atan|DY/DX| the offset: DX = −1, DY = 1 gives π − π/4 = 3π/4. DX = DY = 0
    ''' leaves the default 0.
    ''' </summary>
    Public Function alfa(ByRef DX As Double, ByRef DY As Double) As Double
        Dim Tanal As Double
        If DX > 0 Then
            Tanal = System.Math.Atan(System.Math.Abs(DY / DX))
            If DY > 0 Then
                alfa = Tanal
            ElseIf DY < 0 Then
                alfa = 2 * Pi - Tanal
            ElseIf DY = 0 Then
                alfa = 0
            End If
        ElseIf DX < 0 Then
            Tanal = System.Math.Atan(System.Math.Abs(DY / DX))
            If DY > 0 Then
                alfa = Pi - Tanal
            ElseIf DY < 0 Then
                alfa = Pi + Tanal
            ElseIf DY = 0 Then
                alfa = Pi
            End If
        ElseIf DX = 0 Then
            If DY > 0 Then alfa = Pi / 2
            If DY < 0 Then alfa = 3 * Pi / 2
        Else
        End If
    End Function
    ' *******************************************************************************************
    ' Kiem tra 1 diem co nam trong hinh tron xac dinh boi 3 diem khong
    ' *******************************************************************************************
    Public Function InCircle(ByRef xp As Double, ByRef yp As Double, ByRef x1 As Double, ByRef y1 As Double, _
            ByRef x2 As Double, ByRef y2 As Double, ByRef x3 As Double, ByRef y3 As Double) As Boolean

        ' Finds the centre with the same bisector method as circum, but with tolerance 0.0001, and
        ' counts points on the circle as inside (<=). Three points with near-equal y return False
        ' untested.
        Dim fEPS As Double, dx As Double, dy As Double
        Dim k1 As Double, k2 As Double, b1 As Double, b2 As Double, t1 As Double, t2 As Double
        Dim Xa As Double, Ya As Double, RR As Double, Ra As Double
        Dim Ok As Boolean

        fEPS = 0.0001
        Ok = False
        If System.Math.Abs(y1 - y2) < fEPS And System.Math.Abs(y2 - y3) < fEPS Then
        Else
            If System.Math.Abs(y2 - y1) < fEPS Then
                k2 = -(x3 - x2) / (y3 - y2)
                b2 = (x2 + x3) / 2
                t2 = (y2 + y3) / 2
                Xa = (x2 + x1) / 2
                Ya = k2 * (Xa - b2) + t2
            Else
                If System.Math.Abs(y3 - y2) < fEPS Then
                    k1 = -(x2 - x1) / (y2 - y1)
                    b1 = (x1 + x2) / 2
                    t1 = (y1 + y2) / 2
                    Xa = (x3 + x2) / 2
                    Ya = k1 * (Xa - b1) + t1
                Else
                    k1 = -(x2 - x1) / (y2 - y1)
                    k2 = -(x3 - x2) / (y3 - y2)
                    b1 = (x1 + x2) / 2
                    b2 = (x2 + x3) / 2
                    t1 = (y1 + y2) / 2
                    t2 = (y2 + y3) / 2
                    Xa = (k1 * b1 - k2 * b2 + t2 - t1) / (k1 - k2)
                    Ya = k1 * (Xa - b1) + t1
                End If
            End If
            dx = x2 - Xa
            dy = y2 - Ya
            Ra = dx * dx + dy * dy
            RR = Math.Sqrt(Ra)
            dx = xp - Xa
            dy = yp - Ya
            If (dx * dx + dy * dy) <= Ra Then
                Ok = True
            End If
        End If
        Return Ok
    End Function
    ' *******************************************************************************************
    ' Xac dinh mot diem co nam tren hoac trong mot duong thang hay khong?
    ' *******************************************************************************************
    Public Function InPolyline(ByVal xp As Double, ByVal yp As Double, ByVal x() As Double, _
                                    ByVal y() As Double, ByVal n As Integer) As Boolean
        ' Even-odd test: casts a ray from (xp, yp) toward +X over the closed ring of indices
        ' 0..n−1 and returns True on an odd crossing count. n is added before subtracting so that
        ' Mod stays non-negative.
        Dim dx As Double, dy As Double, dxd As Double
        Dim s As Integer, i As Integer, m As Integer, x0 As Double

        s = 0
        For i = 0 To n - 1
            ' A vertex on the ray counts once only when its neighbours lie on opposite sides, so a
            ' grazed peak adds nothing. When the next vertex is also on the ray, the vertices
            ' before and after that horizontal edge decide.
            If y(i) = yp Then
                If x(i) >= xp Then
                    If (y((i + n - 1) Mod n) < y(i) And y(i) < y((i + n + 1) Mod n)) Or _
                      (y((i + n - 1) Mod n) > y(i) And y(i) > y((i + n + 1) Mod n)) Then
                        s = s + 1
                    End If
                    If y((i + n + 1) Mod n) = yp Then
                        If (y((i + n - 1) Mod n) < y(i) And y(i) < y((i + n + 2) Mod n)) Or _
                           (y((i + n - 1) Mod n) > y(i) And y(i) > y((i + n + 2) Mod n)) Then
                            s = s + 1
                        End If
                    End If
                End If
            ElseIf y(i) < yp And yp < y((i + n + 1) Mod n) Or _
                   y(i) > yp And yp > y((i + n + 1) Mod n) Then
                ' x0 is where the straddling edge meets y = yp, counted only to the right of the
                ' point. For the square (0,0),(2,0),(2,2),(0,2) and point (1,1), only the edge at
                ' x = 2 counts, so s = 1 and the result is True.
                dx = x((i + n + 1) Mod n) - x(i)
                dy = yp - y(i)
                dxd = y((i + n + 1) Mod n) - y(i)
                x0 = x(i) + dx * dy / dxd
                If x0 > xp Then s = s + 1
            End If
        Next i
        m = s Mod 2
        Return m <> 0
    End Function
    '*****************************************************************************************
    ' Xac dinh dinh he toa do tam giac, dung de tao tu dong he toa do tam giac
    '*****************************************************************************************
    Public Function WhichSide(ByRef xp As Double, ByRef yp As Double, ByRef x1 As Double, _
                                ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double) As Integer
        ' s is the cross product of p1→p2 with p1→p: −1 means left, 1 means right, 0 means
        ' collinear. For p1 (0,0), p2 (1,0) and p (0,1), s = 1, giving −1.
        Dim s As Double
        s = (yp - y1) * (x2 - x1) - (y2 - y1) * (xp - x1)
        If s > 0 Then
            Return (-1)
        ElseIf s < 0 Then
            Return 1
        Else
            Return 0
        End If
    End Function
    'Xac dinh giao cua hai doan thang
    Public Function Intersect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, _
                                ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double) As Boolean
        ' True only when each segment's ends lie strictly on opposite sides of the other's line. A
        ' touching endpoint or collinear overlap yields a 0 side and returns False.
        Dim k1, k2, t1, t2 As Integer
        k1 = WhichSide(x1, y1, x3, y3, x4, y4)
        k2 = WhichSide(x2, y2, x3, y3, x4, y4)
        t1 = WhichSide(x3, y3, x1, y1, x2, y2)
        t2 = WhichSide(x4, y4, x1, y1, x2, y2)
        If (k1 * k2 < 0) And (t1 * t2 < 0) Then
            Return True
        Else
            Return False
        End If
    End Function
    '**************************************************************************************************
    'Tim he toa do cac diem sau -neu co- vao tam giac
    '**************************************************************************************************
    Public Function InTri(ByVal Px As Double, ByVal Py As Double, ByVal Ax As Double, ByVal Ay As Double, _
                    ByVal Bx As Double, ByVal By As Double, ByVal Cx As Double, ByVal Cy As Double) As Int16
        ' dt1–dt3 are signed areas of P against AB, BC and CA. All the same sign gives 1 (inside)
        ' for either corner order. One zero with the other two agreeing gives that edge: 12, 23 or
        ' 31. Otherwise the result is 0. At a corner two areas vanish, and the lines below give A
        ' → 31, B → 12, C → 23. The tests are exact.
        Dim dt1 As Double
        Dim dt2 As Double
        Dim dt3 As Double
        'Tinh dien tich dai so
        dt1 = (Py - Ay) * (Bx - Ax) - (Px - Ax) * (By - Ay)
        dt2 = (Py - By) * (Cx - Bx) - (Px - Bx) * (Cy - By)
        dt3 = (Py - Cy) * (Ax - Cx) - (Px - Cx) * (Ay - Cy)
        If (dt1 * dt2 * dt3 = 0) Then
            If (dt1 = 0) Then
                If (dt2 * dt3 > 0) Then
                    InTri = 12
                Else
                    InTri = 0
                End If
            End If
            If (dt2 = 0) Then
                If (dt1 * dt3 > 0) Then
                    InTri = 23
                Else
                    InTri = 0
                End If
            End If
            If (dt3 = 0) Then
                If (dt1 * dt2 > 0) Then
                    InTri = 31
                Else
                    InTri = 0
                End If
            End If
            If (dt1 = 0 And dt2 = 0 And dt3 <> 0) Then InTri = 12
            If (dt2 = 0 And dt3 = 0 And dt1 <> 0) Then InTri = 23
            If (dt3 = 0 And dt1 = 0 And dt2 <> 0) Then InTri = 31
        Else
            '   Trung he toa tam giac
            If (dt1 * dt2 > 0) Then
                If (dt2 * dt3 > 0) Then
                    InTri = 1
                Else
                    InTri = 0
                End If
            Else
                InTri = 0
            End If
        End If
    End Function
    ' *******************************************************************************************
    ' Noi suy doi chieu do cao
    ' *******************************************************************************************
    Public Function HNoiSuy(ByVal xp As Double, ByVal yp As Double, ByVal x1 As Double, ByVal y1 As Double, _
                                ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, _
                                ByVal z2 As Double, ByVal x3 As Double, ByVal y3 As Double, _
                                ByVal z3 As Double) As Double

        ' Cramer's rule for the plane through the corners: k is the determinant (twice the signed
        ' area), and H0, hx, Hy are the constant and slopes scaled by k. For (0,0,0), (1,0,1),
        ' (0,1,0): k = 1, H0 = 0, hx = 1, Hy = 0, so (0.3, 0.4) yields 0.3. Collinear corners make
        ' k zero and the result non-finite.
        Dim k As Double, hx As Double, Hy As Double, H0 As Double

        k = x2 * y3 + x1 * y2 + y1 * x3 - y1 * x2 - x1 * y3 - y2 * x3
        H0 = (x2 * y3 - x3 * y2) * z1 - (x1 * y3 - x3 * y1) * z2 + (x1 * y2 - x2 * y1) * z3
        hx = -(y3 - y2) * z1 + (y3 - y1) * z2 - (y2 - y1) * z3
        Hy = (x3 - x2) * z1 - (x3 - x1) * z2 + (x2 - x1) * z3
        HNoiSuy = (H0 + hx * xp + Hy * yp) / k
    End Function
    ' *******************************************************************************************
    ' Noi suy cao do
    ' *******************************************************************************************
    Public Function Hns(ByVal xp As Double, ByVal yp As Double, ByVal TINns() As TIN) As Double
        Dim i As Integer
        Hns = -1000000.0#
        For i = 1 To UBound(TINns)
            If (InTri(xp, yp, TINns(i).x1, TINns(i).y1, TINns(i).x2, TINns(i).y2, TINns(i).x3, TINns(i).y3) <> 0) Then
                Hns = HNoiSuy(xp, yp, TINns(i).x1, TINns(i).y1, TINns(i).z1, TINns(i).x2, TINns(i).y2, _
                TINns(i).z2, TINns(i).x3, TINns(i).y3, TINns(i).z3)
                Exit For
            End If
        Next i

    End Function
    ''' <summary>
    ''' Sorts Array(First)..Array(Last) ascending in place around the middle element's value. Low
    ''' and High close in and swap out-of-place pairs, then each side with two or more elements
    ''' recurses.
    ''' </summary>
    Public Sub QuickSort(Array() As Integer, ByVal First As Long, ByVal Last As Long)
        Dim Low As Long
        Dim High As Long
        Dim Temp As Double
        Dim List_Separator As Double
        Low = First
        High = Last
        List_Separator = Array((First + Last) \ 2)
        Do
            Do While Array(Low) < List_Separator
                Low = Low + 1
            Loop

            Do While Array(High) > List_Separator
                High = High - 1
            Loop

            If Low <= High Then
                Temp = Array(Low)
                Array(Low) = Array(High)
                Array(High) = Temp
                Low = Low + 1
                High = High - 1
            End If

        Loop Until Low > High


        If First < High Then QuickSort(Array, First, High)
        If Low < Last Then QuickSort(Array, Low, Last)
    End Sub
End Module
