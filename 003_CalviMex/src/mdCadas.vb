''' <summary>
''' Turns a set of 2D line segments into closed parcels and then numbers, labels and selects them,
''' with all state kept in module-level arrays that the routines share. MakeTopology runs the
''' pipeline: it gathers segment endpoints, sorts and merges duplicate points, makes two opposite
''' directed edges per segment, and orders each vertex's outgoing edges by angle. It then walks
''' those edges to trace closed cycles, giving each cycle a signed area and a vertex-mean centre.
''' DanhSoThua numbers the positive-area cycles in horizontal bands, alternating direction from band
''' to band, and VeNhanThua labels them. Point-in-polygon tests map a clicked point back to a
''' parcel. Every array is 1-based; slot 0 is created by the resets in MakeTopology and left at
''' default values.
''' </summary>
Module mdCadas
    ''' <summary>
    ''' Point coordinates, each referenced everywhere by its 1-based index. After
    ''' QuickPointSortAndFilter only the first PointsCount slots are meaningful.
    ''' </summary>
    Public DS_Points() As mdTopo.Point_2D
    Public Ds_TopoEdges() As TopoEdge
    Public DS_Lines() As Line_2D
    Public Ds_Areas() As Area
    Public Ds_Tam() As AreaCenter
    Public PointsCount As Long
    Public TopoEdgesCount As Long
    Public LinesCount As Long
    Public Areascount As Long
    ''' <summary>
    ''' Number of entries in Ds_Tam, which holds one entry per area with positive p. It is reset
    ''' only by MakeTopology.
    ''' </summary>
    Dim SoTamVung As Long
    Public Function CCW(P1 As mdTopo.Point_2D, P2 As mdTopo.Point_2D, P As mdTopo.Point_2D) As Integer
        ' p=(p.x-p1.x)*(p2.y-p1.y)-(p.y-p1.y)*(p2.x-p1.x)
        Dim dx1 As Double = P.X - P1.X
        Dim dy1 As Double = P.Y - P1.Y
        Dim dx2 As Double = P2.X - P1.X
        Dim dy2 As Double = P2.Y - P1.Y
        ' For P1=(0,0), P2=(1,0) and P=(0,1), cross = 0*0 - 1*1 = -1. A point to the left of the
        ' direction P1→P2 therefore gives -1 and a point to the right gives 1.
        Dim cross As Double = dx1 * dy2 - dy1 * dx2
        If cross > 0 Then Return 1
        If cross < 0 Then Return -1
        Return 0
    End Function
    Public Function InterSec(P1 As mdTopo.Point_2D, P2 As mdTopo.Point_2D, P3 As mdTopo.Point_2D, P4 As mdTopo.Point_2D) As Boolean
        ' Both products must be strictly negative, so segments that only touch at an endpoint, or
        ' that lie on one line, do not count as intersecting. And evaluates all four CCW calls.
        If CCW(P1, P2, P3) * CCW(P1, P2, P4) < 0 And CCW(P3, P4, P1) * CCW(P3, P4, P2) < 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Exchange sort of the parcel centres Ds_Tam(iStart..iEnd) by ascending X, bounds inclusive, not stable.
    ''' </summary>
    Public Sub SelSortX(iStart As Long, iEnd As Long)
        Dim i, j As Long
        For i = iStart To iEnd - 1
            For j = i + 1 To iEnd
                If Ds_Tam(i).Po.X > Ds_Tam(j).Po.X Then
                    Dim t As AreaCenter
                    t = Ds_Tam(i)
                    Ds_Tam(i) = Ds_Tam(j)
                    Ds_Tam(j) = t
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Same inclusive range and exchange scheme as SelSortX, but orders the centres by descending
    ''' X. DanhSoThua uses it to run alternate bands right-to-left.
    ''' </summary>
    Public Sub SelSortReduceX(iStart As Long, iEnd As Long)
        Dim i, j As Long
        For i = iStart To iEnd - 1
            For j = i + 1 To iEnd
                If Ds_Tam(i).Po.X < Ds_Tam(j).Po.X Then
                    Dim t As AreaCenter
                    t = Ds_Tam(i)
                    Ds_Tam(i) = Ds_Tam(j)
                    Ds_Tam(j) = t
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Works on DS_Points, not on the centres, and orders the inclusive range by ascending Y.
    ''' </summary>
    Public Sub SelSortY(iStart As Long, iEnd As Long)
        Dim i, j As Long
        For i = iStart To iEnd - 1
            For j = i + 1 To iEnd
                If DS_Points(i).Y > DS_Points(j).Y Then
                    Dim t As mdTopo.Point_2D
                    t = DS_Points(i)
                    DS_Points(i) = DS_Points(j)
                    DS_Points(j) = t
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Exchange sort of points 1..PointsCount by X, with ties broken by Y. Identical points end up
    ''' adjacent, so the filter below only has to compare neighbours. PointsCount is passed ByVal,
    ''' so the shortened count has to be written back to the module field at the end.
    ''' </summary>
    Public Sub QuickPointSortAndFilter(DS_Points() As mdTopo.Point_2D, PointsCount As Long)
        Dim i As Long, j As Long
        For i = 1 To PointsCount
            For j = i + 1 To PointsCount
                If DS_Points(i).X > DS_Points(j).X Then
                    Dim t As mdTopo.Point_2D
                    t = DS_Points(i)
                    DS_Points(i) = DS_Points(j)
                    DS_Points(j) = t
                Else
                    If DS_Points(i).X = DS_Points(j).X And DS_Points(i).Y > DS_Points(j).Y Then
                        Dim t As mdTopo.Point_2D
                        t = DS_Points(i)
                        DS_Points(i) = DS_Points(j)
                        DS_Points(j) = t
                    End If
                End If
            Next
        Next
        ' Filter here
        i = 0
        ' Removes a duplicate by shifting the tail left one slot, then steps i back so the same
        ' position is compared again. For sorted (0,0),(0,0),(1,2): at i=1 the slots are equal,
        ' (1,2) moves to slot 2 and the count becomes 2. The next pass compares (0,0) with (1,2)
        ' and stops at i=1. The array keeps its length, so slots past the new count hold stale
        ' copies.
        Do Until i = PointsCount - 1
            i = i + 1
            If DS_Points(i).X = DS_Points(i + 1).X And DS_Points(i).Y = DS_Points(i + 1).Y Then
                For j = i + 1 To PointsCount - 1
                    DS_Points(j) = DS_Points(j + 1)
                Next
                PointsCount = PointsCount - 1
                i = i - 1
            End If
        Loop
        mdCadas.PointsCount = PointsCount
    End Sub
    ''' <summary>
    ''' Grows the array by one slot on each call and fills the new slot, so the first point added
    ''' lands at index 1.
    ''' </summary>
    Public Sub AddPoint_2D(rX As Double, rY As Double)
        PointsCount = PointsCount + 1
        ReDim Preserve DS_Points(PointsCount)
        DS_Points(PointsCount).X = rX
        DS_Points(PointsCount).Y = rY
    End Sub
    Public Sub AddTopoEdge(Id1 As Long, Id2 As Long)
        TopoEdgesCount = TopoEdgesCount + 1
        ReDim Preserve Ds_TopoEdges(TopoEdgesCount)
        Ds_TopoEdges(TopoEdgesCount).Id1 = Id1
        Ds_TopoEdges(TopoEdgesCount).Id2 = Id2
    End Sub
    ''' <summary>
    ''' Linear search for an exact coordinate match; returns the first matching index, or 0 when
    ''' none matches. This relies on points having been merged and sorted by
    ''' QuickPointSortAndFilter.
    ''' </summary>
    Public Function GetPntId(P As mdTopo.Point_2D, PointsCount As Long) As Long
        Dim i As Long
        For i = 1 To PointsCount
            If P.X = DS_Points(i).X And P.Y = DS_Points(i).Y Then
                GetPntId = i
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Loops to the module's LinesCount, not to a count passed in, so that field must match the
    ''' array. Each segment yields two directed edges, one each way, between the ids of its
    ''' endpoints. The function's own return value is left at 0.
    ''' </summary>
    Public Function GetEdgeId(DS_Lines() As Line_2D) As Long
        Dim i As Long
        For i = 1 To LinesCount
            Dim P1 As mdTopo.Point_2D, P2 As mdTopo.Point_2D
            P1 = DS_Lines(i).P1
            P2 = DS_Lines(i).P2
            Dim p1id As Long, p2id As Long
            p1id = GetPntId(P1, PointsCount)
            p2id = GetPntId(P2, PointsCount)
            AddTopoEdge(p1id, p2id)
            AddTopoEdge(p2id, p1id)
        Next
    End Function
    ''' <summary>
    ''' Returns the index of the first edge running exactly Id1→Id2, or 0 if there is none.
    ''' KhoanhVung uses it to find the reverse of the edge it just walked.
    ''' </summary>
    Public Function GetEdge(Id1 As Long, Id2 As Long, Ds_TopoEdges() As TopoEdge, TopoEdgesCount As Long) As Long
        Dim i As Long
        For i = 1 To TopoEdgesCount
            If Id1 = Ds_TopoEdges(i).Id1 And Id2 = Ds_TopoEdges(i).Id2 Then
                GetEdge = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Adds both endpoints of every segment, so a point shared by several segments is added several
    ''' times. The duplicates are merged later by QuickPointSortAndFilter.
    ''' </summary>
    Public Sub ConverData(DS_Lines() As Line_2D, LinesCount As Long)
        Dim i As Long
        For i = 1 To LinesCount
            Dim C1 As mdTopo.Point_2D, C2 As mdTopo.Point_2D
            C1.X = DS_Lines(i).P1.X
            C1.Y = DS_Lines(i).P1.Y
            C2.X = DS_Lines(i).P2.X
            C2.Y = DS_Lines(i).P2.Y

            AddPoint_2D(C1.X, C1.Y)
            AddPoint_2D(C2.X, C2.Y)
        Next
    End Sub
    ''' <summary>
    ''' Stores in each edge a pseudo-angle in [0,360) that increases with the true direction angle
    ''' without any trig. The base value is DY/(|Dx|+|Dy|) in [-1,1], which is then shifted into
    ''' quadrant ranges. Examples: (1,1) gives 0.5, so 45; (-1,0) gives 2-0, so 180; (0,-1) gives
    ''' 4-1, so 270; (1,-1) gives 3.5, so 315. A zero-length edge gets 0. The function's own return
    ''' value is left at 0.
    ''' </summary>
    Public Function Theta(Ds_TopoEdges() As TopoEdge, TopoEdgesCount As Long, DS_Points() As mdTopo.Point_2D) As Double
        Dim i As Long, Dx As Double, DY As Double, ax As Double, ay As Double, T As Double
        For i = 1 To TopoEdgesCount
            Dx = DS_Points(Ds_TopoEdges(i).Id2).X - DS_Points(Ds_TopoEdges(i).Id1).X
            DY = DS_Points(Ds_TopoEdges(i).Id2).Y - DS_Points(Ds_TopoEdges(i).Id1).Y
            ax = Math.Abs(Dx)
            ay = Math.Abs(DY)
            If Dx = 0 And DY = 0 Then
                T = 0
            Else
                T = DY / (ax + ay)
            End If
            If Dx < 0 Then
                T = 2 - T
            Else
                If DY < 0 Then T = 4 + T
            End If
            Ds_TopoEdges(i).Angle = T * 90
        Next
    End Function
    ''' <summary>
    ''' Uses the module's Ds_TopoEdges and TopoEdgesCount rather than any parameters. It is an
    ''' exchange sort by start id and is not stable, so the order within a start id is arbitrary
    ''' until EdgeThetaSort runs.
    ''' </summary>
    Public Sub EdgeIdSort()
        Dim i As Long, j As Long
        For i = 1 To TopoEdgesCount - 1
            For j = i + 1 To TopoEdgesCount
                If Ds_TopoEdges(j).Id1 < Ds_TopoEdges(i).Id1 Then
                    Dim t As TopoEdge
                    t = Ds_TopoEdges(i)
                    Ds_TopoEdges(i) = Ds_TopoEdges(j)
                    Ds_TopoEdges(j) = t
                End If
            Next j
        Next i
    End Sub
    Public Sub EdgeThetaSort(iStart As Long, iEnd As Long, Ds_TopoEdges() As TopoEdge, TopoEdgesCount As Long)
        ' Recomputes Angle for every edge on each call, not just for the range being sorted. Each
        ' angle travels with its edge during swaps, so repeated calls give the same values.
        Theta(Ds_TopoEdges, TopoEdgesCount, DS_Points)
        Dim i, j As Long
        For i = iStart To iEnd - 1
            For j = i + 1 To iEnd
                If Ds_TopoEdges(i).Angle > Ds_TopoEdges(j).Angle Then
                    Dim t As TopoEdge
                    t = Ds_TopoEdges(i)
                    Ds_TopoEdges(i) = Ds_TopoEdges(j)
                    Ds_TopoEdges(j) = t
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' After this sub, the edges form runs of equal Id1 sorted by ascending angle, so each vertex's
    ''' outgoing edges are in counter-clockwise order. KhoanhVung depends on that order.
    ''' </summary>
    Public Sub EdgeSortandFilter(Ds_TopoEdges() As TopoEdge, TopoEdgesCount As Long)
        Dim i As Long, j As Long, isID1 As Long
        Call EdgeIdSort()
        isID1 = 1
        For i = 1 To TopoEdgesCount - 1
            If Ds_TopoEdges(i).Id1 <> Ds_TopoEdges(i + 1).Id1 Then
                j = i
                ' Closes the run that ends at i, because the next edge starts from a different
                ' vertex. The run i+1 onward begins a new group.
                EdgeThetaSort(isID1, j, Ds_TopoEdges, TopoEdgesCount)
                isID1 = i + 1
            End If
        Next i
        j = TopoEdgesCount
        ' The last run is not closed inside the loop, because no later edge differs from it.
        EdgeThetaSort(isID1, j, Ds_TopoEdges, TopoEdgesCount)
        i = 0
        ' Removes only adjacent copies of the same directed edge, which come from segments given
        ' more than once. Copies share an angle, so the sort places them together unless another
        ' edge from the same vertex has exactly that angle. The shifting works the same way as the
        ' point filter.
        Do Until i = TopoEdgesCount - 1
            i = i + 1
            If Ds_TopoEdges(i).Id1 = Ds_TopoEdges(i + 1).Id1 And Ds_TopoEdges(i).Id2 = Ds_TopoEdges(i + 1).Id2 Then
                Dim k As Long
                For k = i + 1 To TopoEdgesCount - 1
                    Ds_TopoEdges(k) = Ds_TopoEdges(k + 1)
                Next

                TopoEdgesCount = TopoEdgesCount - 1
                i = i - 1
            End If
        Loop
        mdCadas.TopoEdgesCount = TopoEdgesCount
    End Sub
    ''' <summary>
    ''' Traces closed cycles: from an unvisited edge, it repeatedly steps to the edge that follows
    ''' the reverse edge in the next vertex's angle-sorted list, until the walk comes back to its
    ''' start vertex. Each cycle becomes an Area holding its vertex ids, a signed area p and a
    ''' centre Po. Every area with p &gt; 0 also adds its centre to Ds_Tam.
    ''' </summary>
    Public Sub KhoanhVung(Ds_TopoEdges() As TopoEdge, TopoEdgesCount As Long, Ds_Areas() As Area, Areascount As Long, DS_Points() As mdTopo.Point_2D)
        Dim i As Long, P1 As Long, p2 As Long, j As Long, k As Long, Xp1 As Double, TBY As Double
        For i = 1 To TopoEdgesCount
            Ds_TopoEdges(i).Flag = False
        Next
        For i = 1 To TopoEdgesCount
            If Not Ds_TopoEdges(i).Flag Then
                Ds_TopoEdges(i).Flag = True
                P1 = Ds_TopoEdges(i).Id1
                p2 = Ds_TopoEdges(i).Id2
                Dim PEnd As Long
                ' PEnd is the start vertex. The walk stops as soon as an edge arrives back at it.
                PEnd = P1
                Areascount = Areascount + 1
                ReDim Preserve Ds_Areas(Areascount)
                j = 0
                Do
                    j = j + 1
                    ReDim Preserve Ds_Areas(Areascount).Ds_Id(j)
                    Ds_Areas(Areascount).Ds_Id(j) = P1
                    ' k is the reverse of the edge just walked. Its successor within p2's run is
                    ' the next outgoing edge in angle order.
                    k = GetEdge(p2, P1, Ds_TopoEdges, TopoEdgesCount)
                    If k < TopoEdgesCount Then
                        ' Example: p2's edges sit at indices 7, 8 and 9. If the reverse is 8, the
                        ' walk continues on 9. If the reverse is 9 and index 10 belongs to another
                        ' vertex, the walk wraps to the start of the run.
                        If Ds_TopoEdges(k + 1).Id1 = p2 Then
                            k = k + 1
                        Else
                            Dim i2 As Long
                            ' Scans back to the first index whose start is not p2, then takes the
                            ' index after it, which is the first edge of p2's run. Slot 0 has Id1
                            ' = 0 and point ids start at 1, so a run beginning at index 1 still
                            ' stops at i2 = 0.
                            For i2 = k To 0 Step -1
                                If Not Ds_TopoEdges(i2).Id1 = p2 Then
                                    k = i2 + 1
                                    Exit For
                                End If
                            Next i2
                        End If
                    Else
                        Dim i2 As Long
                        For i2 = k To 0 Step -1
                            If Not Ds_TopoEdges(i2).Id1 = p2 Then
                                k = i2 + 1
                                Exit For
                            End If
                        Next i2
                    End If
                    P1 = Ds_TopoEdges(k).Id1
                    p2 = Ds_TopoEdges(k).Id2
                    Ds_TopoEdges(k).Flag = True
                    ' The last edge's start vertex is recorded, so Ds_Id holds the cycle once,
                    ' with its first vertex not repeated.
                    If p2 = PEnd Then
                        j = j + 1
                        ReDim Preserve Ds_Areas(Areascount).Ds_Id(j)
                        Ds_Areas(Areascount).Ds_Id(j) = P1
                        Ds_Areas(Areascount).idCount = j
                        Exit Do

                    End If
                Loop
                ' p is the trapezoid sum Σ(x[j+1]-x[j])·(y[j+1]+y[j])/2, including the closing
                ' edge. It is positive for a clockwise vertex order. Example:
                ' (0,0),(0,1),(1,1),(1,0) gives 0+1+0+0 = 1. The same square in the opposite order
                ' gives -1.
                With Ds_Areas(Areascount)
                    .p = 0
                    For j = 1 To .idCount - 1
                        Xp1 = DS_Points(.Ds_Id(j + 1)).X - DS_Points(.Ds_Id(j)).X
                        TBY = (DS_Points(.Ds_Id(j + 1)).Y + DS_Points(.Ds_Id(j)).Y) / 2
                        .p = .p + Xp1 * TBY

                    Next
                    Xp1 = DS_Points(.Ds_Id(1)).X - DS_Points(.Ds_Id(.idCount)).X
                    TBY = (DS_Points(.Ds_Id(1)).Y + DS_Points(.Ds_Id(.idCount)).Y) / 2
                    .p = .p + Xp1 * TBY
                    ' Po is the plain mean of the vertices, not an area-weighted centroid. It
                    ' starts at zero because the area slot is new.
                    For j = 1 To .idCount
                        .Po.X = .Po.X + DS_Points(.Ds_Id(j)).X
                        .Po.Y = .Po.Y + DS_Points(.Ds_Id(j)).Y
                    Next j
                    .Po.X = .Po.X / .idCount
                    .Po.Y = .Po.Y / .idCount
                    If .p > 0 Then
                        SoTamVung = SoTamVung + 1
                        ReDim Preserve Ds_Tam(SoTamVung)
                        Ds_Tam(SoTamVung).Po.X = .Po.X
                        Ds_Tam(SoTamVung).Po.Y = .Po.Y
                    End If
                End With
            End If
        Next
        ' ReDim Preserve gives the ByVal parameter a new array, and Areascount is a ByVal copy, so
        ' both must be copied back. Otherwise the module would not see the traced areas.
        mdCadas.Ds_Areas = Ds_Areas
        mdCadas.Areascount = Areascount

    End Sub
    ''' <summary>
    ''' For each area with p &gt; 0, draws a marker at Po: a diamond with half-diagonal 0.5, four
    ''' ticks reaching 1 unit from the centre, and a circle call centred on Po.
    ''' </summary>
    Public Sub VeTamVung()
        Dim i As Long
        For i = 1 To Areascount
            With Ds_Areas(i)
                If .p > 0 Then
                    frmDrawing.Draw.AddLine(.Po.X - 0.5, .Po.Y, 0, .Po.X, .Po.Y + 0.5, 0)
                    frmDrawing.Draw.AddLine(.Po.X - 0.5, .Po.Y, 0, .Po.X - 1, .Po.Y, 0)

                    frmDrawing.Draw.AddLine(.Po.X, .Po.Y + 0.5, 0, .Po.X + 0.5, .Po.Y, 0)
                    frmDrawing.Draw.AddLine(.Po.X, .Po.Y + 0.5, 0, .Po.X, .Po.Y + 1, 0)

                    frmDrawing.Draw.AddLine(.Po.X + 0.5, .Po.Y, 0, .Po.X, .Po.Y - 0.5, 0)
                    frmDrawing.Draw.AddLine(.Po.X + 0.5, .Po.Y, 0, .Po.X + 1, .Po.Y, 0)

                    frmDrawing.Draw.AddLine(.Po.X, .Po.Y - 0.5, 0, .Po.X - 0.5, .Po.Y, 0)
                    frmDrawing.Draw.AddLine(.Po.X, .Po.Y - 0.5, 0, .Po.X, .Po.Y - 1, 0)

                    frmDrawing.Draw.AddCircle(.Po.X, .Po.Y, 0, 1)

                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Draws p with two decimals to the right of the centre and the parcel number above it. The
    ''' underline length follows the text length: up to 4 characters (9.99) ends at x+2.5, 5 (12.34)
    ''' at x+3 and 6 (123.45) at x+3.5. Longer text gets no line.
    ''' </summary>
    Public Sub VeNhanThua()
        Dim i As Long
        For i = 1 To Areascount
            With Ds_Areas(i)
                If .p > 0 Then
                    frmDrawing.Draw.AddText2(Format(.p, "0.00"), .Po.X + 1.2, .Po.Y, 0, 0, 1, 1, 0, 0)
                    frmDrawing.Draw.AddText2(CStr(.Sothua), .Po.X + 1.8, .Po.Y + 1, 0, 0, 1, 1, 0, 0)
                    If Len(Format(.p, "0.00")) <= 4 Then
                        frmDrawing.Draw.AddLine(.Po.X + 1.1, .Po.Y, 0, .Po.X + 2.5, .Po.Y, 0)
                    End If
                    If Len(Format(.p, "0.00")) = 5 Then
                        frmDrawing.Draw.AddLine(.Po.X + 1.1, .Po.Y, 0, .Po.X + 3, .Po.Y, 0)
                    End If
                    If Len(Format(.p, "0.00")) = 6 Then
                        frmDrawing.Draw.AddLine(.Po.X + 1.1, .Po.Y, 0, .Po.X + 3.5, .Po.Y, 0)
                    End If

                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Sorts the centres by descending Y, then cuts them into bands 20 units high, starting from
    ''' the top centre. Bands are sorted by ascending X when KHau is odd and descending X when it is
    ''' even, so the order snakes across the bands. Each area then takes the position of its centre
    ''' as its number.
    ''' </summary>
    Public Sub DanhSoThua()
        Dim i As Long, j As Long, tmin As Double, TMax As Double, Dem As Long, Iset As Long, KHau As Long, idSet As Long
        For i = 1 To SoTamVung - 1
            For j = i + 1 To SoTamVung
                If Ds_Tam(i).Po.Y < Ds_Tam(j).Po.Y Then
                    Dim t As AreaCenter
                    t = Ds_Tam(i)
                    Ds_Tam(i) = Ds_Tam(j)
                    Ds_Tam(j) = t
                End If
            Next
        Next

        Dim cel As Long
        cel = 20
        Dim Ymax As Double, Ymin As Double
        Ymax = Ds_Tam(SoTamVung).Po.Y
        If SoTamVung > 0 Then TMax = Ds_Tam(1).Po.Y
        KHau = 0
        Iset = 0
        ' First band: Y in [TMax-20, TMax]. Example: centres at Y 100, 95, 70. 100 and 95 fall in
        ' the band; at 70 the band 1..2 closes with KHau=1 and is sorted ascending by X, and the
        ' window moves to [60, 80].
        Ymin = TMax - 20
        For i = 1 To SoTamVung - 1
            If Ds_Tam(i).Po.Y >= Ymin And Ds_Tam(i).Po.Y <= TMax Then
                If Iset = 0 Then idSet = i
                Iset = Iset + 1
            ElseIf Iset > 0 Then
                Dem = i - 1
                KHau = KHau + 1
                TMax = Ymin
                Ymin = TMax - 20
                If KHau Mod 2 <> 0 Then
                    SelSortX(idSet, Dem)
                Else
                    SelSortReduceX(idSet, Dem)
                End If
                ' The centre that closed a band starts the next one, even if it lies below the
                ' moved 20-unit window.
                Iset = 1 : idSet = i
            End If
        Next

        ' The loop stops before the last centre, so the last open band is extended to SoTamVung
        ' here. It is sorted with the parity of the current KHau.
        If Iset > 0 Then
            Dem = SoTamVung
            If KHau Mod 2 <> 0 Then
                SelSortX(idSet, Dem)
            Else
                SelSortReduceX(idSet, Dem)
            End If
            Iset = 0
        End If
        ' Matching is by exact coordinates, which holds because Ds_Tam copies Po directly. An area
        ' with p ≤ 0 has no centre and keeps its existing Sothua, which is 0 from creation.
        For i = 1 To Areascount
            For j = 1 To SoTamVung
                If Ds_Areas(i).Po.X = Ds_Tam(j).Po.X And Ds_Areas(i).Po.Y = Ds_Tam(j).Po.Y Then
                    Ds_Areas(i).Sothua = j
                    Exit For
                End If
            Next
        Next

        Dim FN As String
        FN = "SoThua.kq"
        ' Overwrites SoThua.kq in the current directory with one number per area, in area order,
        ' using file number 1.
        FileOpen(1, FN, OpenMode.Output)
        For i = 1 To Areascount
            Dim NameStr As String
            NameStr = CStr(Ds_Areas(i).Sothua)
            PrintLine(1, NameStr)
        Next
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Ray casting: a horizontal segment runs from P to the polygon's largest X, and the number of
    ''' proper crossings with the polygon's edges, including the closing edge, is counted; an odd
    ''' count means inside. InterSec ignores touching, so crossings exactly at a vertex or along an
    ''' edge do not count. A point at X ≥ maxX always gives False.
    ''' </summary>
    Public Function PointInPolygon(P As mdTopo.Point_2D, PL As PolyLine_2D) As Boolean
        Dim maxX As Double
        maxX = PL.DS_Vertexs(1).X
        Dim i As Long
        For i = 2 To PL.VertexsCount
            If maxX < PL.DS_Vertexs(i).X Then
                maxX = PL.DS_Vertexs(i).X
            End If
        Next
        Dim P1 As mdTopo.Point_2D, p2 As mdTopo.Point_2D, Pinters As mdTopo.Point_2D, NInterSec As Long
        Pinters.X = maxX
        Pinters.Y = P.Y
        For i = 1 To PL.VertexsCount - 1
            P1 = PL.DS_Vertexs(i)
            p2 = PL.DS_Vertexs(i + 1)
            If InterSec(P1, p2, Pinters, P) Then NInterSec = NInterSec + 1
        Next
        P1 = PL.DS_Vertexs(PL.VertexsCount)
        p2 = PL.DS_Vertexs(1)
        If InterSec(P1, p2, Pinters, P) Then NInterSec = NInterSec + 1
        If NInterSec Mod 2 = 0 Then
            PointInPolygon = False
        Else
            PointInPolygon = True
        End If
    End Function
    ''' <summary>
    ''' Resets every shared array to slot 0 alone and every count to 0. It then runs the stages in
    ''' order, and each stage reads what the previous one left in the module arrays. GetEdgeId reads
    ''' the module's LinesCount rather than this parameter.
    ''' </summary>
    Public Sub MakeTopology(DS_Lines() As Line_2D, LinesCount As Long)
        PointsCount = 0 : ReDim DS_Points(PointsCount)
        Areascount = 0 : ReDim Ds_Areas(Areascount)
        TopoEdgesCount = 0 : ReDim Ds_TopoEdges(TopoEdgesCount)
        SoTamVung = 0 : ReDim Ds_Tam(SoTamVung)

        Call ConverData(DS_Lines, LinesCount)
        QuickPointSortAndFilter(DS_Points, PointsCount)
        GetEdgeId(DS_Lines)

        Call EdgeSortandFilter(Ds_TopoEdges, TopoEdgesCount)

        Call KhoanhVung(Ds_TopoEdges, TopoEdgesCount, Ds_Areas, Areascount, DS_Points)

        VeTamVung()
    End Sub
    ''' <summary>
    ''' Copies the area's vertex coordinates in cycle order into a 1-based polyline marked closed,
    ''' so PointInPolygon can test it.
    ''' </summary>
    Public Function CoverAreaToPlLine(Area As Area) As PolyLine_2D
        Dim i As Long
        CoverAreaToPlLine = New PolyLine_2D
        With CoverAreaToPlLine
            For i = 1 To Area.idCount
                .VertexsCount = .VertexsCount + 1
                ReDim Preserve .DS_Vertexs(.VertexsCount)
                .DS_Vertexs(.VertexsCount).X = DS_Points(Area.Ds_Id(i)).X
                .DS_Vertexs(.VertexsCount).Y = DS_Points(Area.Ds_Id(i)).Y
            Next
            .CloseFlag = True
        End With
    End Function
    Public Function PntInArea(Area As Area, Po As mdTopo.Point_2D) As Boolean
        Dim PL As PolyLine_2D
        PL = CoverAreaToPlLine(Area)
        PointInPolygon(Po, PL)
        If PointInPolygon(Po, PL) Then
            PntInArea = True
        Else
            PntInArea = False
        End If

    End Function
    ''' <summary>
    ''' Returns the first area with p &gt; 0 whose polygon contains Po, or 0 if none does.
    ''' </summary>
    Public Function GetIdArea(Po As mdTopo.Point_2D) As Long
        Dim i As Long
        For i = 1 To Areascount
            If Ds_Areas(i).p > 0 Then
                If PntInArea(Ds_Areas(i), Po) = True Then
                    GetIdArea = i
                    Exit For
                Else
                    GetIdArea = 0
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Draws the area's outline from vertex to vertex, then adds the closing segment from the last
    ''' vertex back to the first.
    ''' </summary>
    Public Sub VeVungChon(Area As Area, CurColor As Long, DS_Points() As mdTopo.Point_2D)
        Dim I1 As Long, I2 As Long, i As Long, X1 As Double, Y1 As Double, X2 As Double, Y2 As Double

        For i = 1 To Area.idCount - 1
            I1 = Area.Ds_Id(i)
            I2 = Area.Ds_Id(i + 1)
            X1 = DS_Points(I1).X
            Y1 = DS_Points(I1).Y
            X2 = DS_Points(I2).X
            Y2 = DS_Points(I2).Y
            frmDrawing.Draw.AddLine(X1, Y1, 0, X2, Y2, 0)
        Next
        I1 = Area.Ds_Id(Area.idCount)
        I2 = Area.Ds_Id(1)
        X1 = DS_Points(I1).X
        Y1 = DS_Points(I1).Y
        X2 = DS_Points(I2).X
        Y2 = DS_Points(I2).Y
        frmDrawing.Draw.AddLine(X1, Y1, 0, X2, Y2, 0)
    End Sub
    ''' <summary>
    ''' Any runtime error jumps to Exit_Er, and the sub returns without a message.
    ''' </summary>
    Public Sub Vevungduavaosothua(Ds_Areas() As Area, CurColor As Long, DS_Points() As mdTopo.Point_2D)
        On Error GoTo Exit_Er
        Dim i As Long
        Dim NangXuYet As String
        NangXuYet = InputBox(" Chọn số hiệu vùng cần chọn", "Chọn theo số hiệu thửa")

        ' Val turns empty or non-numeric input into 0, which passes this check and selects areas
        ' whose Sothua is 0.
        If SoTamVung < Val(NangXuYet) Then
            MsgBox("Không tìm thấy thửa", vbInformation)
            Exit Sub
        End If

        For i = 1 To Areascount
            ' Matches against Sothua as left by an earlier DanhSoThua. The numbering and labels
            ' are refreshed only after drawing.
            If Ds_Areas(i).Sothua = Val(NangXuYet) Then
                VeVungChon(Ds_Areas(i), 10, DS_Points)
            End If
        Next
        frmDrawing.Draw.Regen()
        frmDrawing.Draw.Update()
        Call DanhSoThua()
        Call VeNhanThua()
Exit_Er:
    End Sub

    Public Structure Line_2D
        Dim P1 As mdTopo.Point_2D
        Dim P2 As mdTopo.Point_2D
    End Structure
    ''' <summary>
    ''' A directed edge from point Id1 to point Id2. Angle is set by Theta, and Flag marks the edge
    ''' as walked during KhoanhVung.
    ''' </summary>
    Public Structure TopoEdge
        Dim Id1 As Long
        Dim Id2 As Long
        Dim Angle As Double
        Dim Flag As Boolean
    End Structure
    Public Structure PolyLine_2D
        Dim DS_Vertexs() As mdTopo.Point_2D
        Dim VertexsCount As Long
        Dim CloseFlag As Boolean
    End Structure
    ''' <summary>
    ''' Ds_Id holds 1-based point ids of one traced cycle, with its first vertex not repeated, and
    ''' idCount is its length. p is the signed trapezoid sum (positive for clockwise), Po is the
    ''' vertex mean and Sothua is the number given by DanhSoThua.
    ''' </summary>
    Public Structure Area
        Dim Ds_Id() As Long
        Dim idCount As Long
        Dim p As Double
        Dim Po As mdTopo.Point_2D
        Dim Sothua As Long
    End Structure
    Public Structure AreaCenter
        Dim Po As mdTopo.Point_2D
    End Structure
End Module
