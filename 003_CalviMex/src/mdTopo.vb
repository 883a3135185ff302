''' <summary>
''' Provides 2D geometry tests and height interpolation over a triangulated surface, plus an integer
''' sort. ReadTINtoDraw fills the shared TINdraw array with triangles read from a named block of
''' frmDrawing.Draw. Hns then scans such an array with InTri and evaluates the plane of the
''' containing triangle with HNoiSuy. Intersect builds on WhichSide. The triangle arrays used here
''' start at index 1 and leave element 0 unused.
''' </summary>
Module mdTopo
    Public tPoints, ntri As Integer
    Structure Vertex
        Public X As Double
        Public Y As Double
        Public Z As Double
    End Structure
    Structure Point_2D
        Public X As Double
        Public Y As Double
    End Structure
    Structure Edge
        Public d1 As Long
        Public d2 As Long
    End Structure
    Structure hEntText
        Public X As Double
        Public Y As Double
        Public Ten As String
    End Structure
    Structure Triangle
        Public d1 As Long
        Public d2 As Long
        Public d3 As Long
        Public cex As Double
        Public cey As Double
        Public rad As Double
    End Structure
    Public dinh() As Vertex
    Public canh(0) As Edge
    Public Tgiac() As Triangle
    Structure TIN
        Public x1 As Double
        Public y1 As Double
        Public z1 As Double
        Public x2 As Double
        Public y2 As Double
        Public z2 As Double
        Public x3 As Double
        Public y3 As Double
        Public z3 As Double
    End Structure
    Public Xdd(0) As Double
    Public Ydd(0) As Double
    Public Xlt(0) As Double
    Public Ylt(0) As Double
    ''' <summary>
    ''' Returns the direction of (DX, DY) as an angle in [0, 2*Pi), counterclockwise from +X. The
    ''' arctangent of the absolute slope gives the reference angle, and the signs pick the quadrant.
    ''' For example, DX = -1 and DY = 1 give Pi - Pi/4 = 3*Pi/4. When both are 0 no branch assigns,
    ''' so the default 0 is returned.
    ''' </summary>
    Function alfa(ByRef DX As Double, ByRef DY As Double) As Double
        Dim dalf As Double
        If (DX > 0) Then
            dalf = Math.Atan(Math.Abs(DY / DX))
            If DY > 0 Then
                alfa = dalf
            ElseIf DY < 0 Then
                alfa = 2 * Pi - dalf
            ElseIf DY = 0 Then
                alfa = 0
            End If
        ElseIf DX < 0 Then
            dalf = Math.Atan(Math.Abs(DY / DX))
            If DY > 0 Then
                alfa = Pi - dalf
            ElseIf DY < 0 Then
                alfa = Pi + dalf
            ElseIf DY = 0 Then
                alfa = Pi
            End If
        ElseIf DX = 0 Then
            If DY > 0 Then
                alfa = Pi / 2
            ElseIf DY < 0 Then
                alfa = 1.5 * Pi
            End If
        End If
    End Function
    Function f1(ByVal x1 As Double, ByVal y1 As Double, ByVal pt() As Vertex) As Boolean
        MsgBox(pt(1).X)
    End Function

    ''' <summary>
    ''' Tests whether (xp, yp) is inside or on the circle through the three vertices. The center is
    ''' where the perpendicular bisectors of sides 1-2 and 2-3 meet, and each bisector's slope is
    ''' the negative reciprocal of its side's slope. Example: (0,0), (2,0), (0,2) take the y1 = y2
    ''' branch, which gives center (1,1) and squared radius 2, so the point (1,1) returns True.
    ''' </summary>
    Function InCircle(ByRef xp As Double, ByRef yp As Double, ByRef x1 As Double, ByRef y1 As Double,
                      ByRef x2 As Double, ByRef y2 As Double, ByRef x3 As Double, ByRef y3 As Double) As Boolean

        Dim dist As Double
        Dim RSqr As Double
        Dim R As Double
        Dim dY12 As Double
        Dim dY23 As Double
        Dim k12 As Double
        Dim k23 As Double
        Dim X12 As Double
        Dim X23 As Double
        Dim Y12 As Double
        Dim Y23 As Double
        Dim CenterX As Double
        Dim CenterY As Double
        Dim dx As Double
        Dim dy As Double
        Dim e As Double

        ' A side whose y values differ by less than e counts as horizontal, and its bisector is
        ' vertical with no usable slope.
        e = 0.0001

        InCircle = False
        ' With all three y values equal within e there is no bisector to intersect, so the point
        ' is reported outside.
        If Math.Abs(y1 - y2) < e And Math.Abs(y2 - y3) < e Then Exit Function

        ' Side 1-2 is horizontal, so its bisector is the line x = (x1+x2)/2, and the center lies
        ' on that line and on side 2-3's bisector.
        If Math.Abs(y2 - y1) < e Then
            k23 = -(x3 - x2) / (y3 - y2)
            X23 = (x2 + x3) / 2
            Y23 = (y2 + y3) / 2
            CenterX = (x2 + x1) / 2
            CenterY = k23 * (CenterX - X23) + Y23
        ElseIf Math.Abs(y3 - y2) < e Then
            k12 = -(x2 - x1) / (y2 - y1)
            X12 = (x1 + x2) / 2
            Y12 = (y1 + y2) / 2
            CenterX = (x3 + x2) / 2
            CenterY = k12 * (CenterX - X12) + Y12
        Else
            k12 = -(x2 - x1) / (y2 - y1)
            k23 = -(x3 - x2) / (y3 - y2)
            X12 = (x1 + x2) / 2
            X23 = (x2 + x3) / 2
            Y12 = (y1 + y2) / 2
            Y23 = (y2 + y3) / 2
            ' Solves for x by setting the two bisector lines y = k*(x - Xmid) + Ymid equal to each
            ' other.
            CenterX = (k12 * X12 - k23 * X23 + Y23 - Y12) / (k12 - k23)
            CenterY = k12 * (CenterX - X12) + Y12
        End If


        dx = x2 - CenterX
        dy = y2 - CenterY
        RSqr = dx * dx + dy * dy

        R = Math.Sqrt(RSqr)

        dx = xp - CenterX
        dy = yp - CenterY
        dist = dx * dx + dy * dy

        ' Squared distances are compared, so no root is needed, and a point exactly on the circle
        ' counts as inside.
        If dist <= RSqr Then InCircle = True

    End Function
    'Tim diem (x,y) thuoc da giac polyline
    Function InPolyline(ByVal xp As Double, ByVal yp As Double, ByVal x As Double(), ByVal y As Double(), ByVal n As Integer) As Boolean
        Dim xcao As Double
        Dim dy As Double
        Dim dA As Double
        Dim dB As Double
        Dim k As Integer
        Dim i As Integer
        Dim dem As Integer
        ' Casts a ray from (xp, yp) toward +X and counts boundary crossings; an odd count means
        ' inside. Vertices run 0 to n-1, and Mod n wraps to form the closing edge. Example: for
        ' the square (0,0), (2,0), (2,2), (0,2) and the point (1,1), only the edge at x = 2
        ' crosses right of xp, so the count is 1 and the result is True.
        dem = 0
        For i = 0 To n - 1
            ' A vertex on the ray counts only if its neighbours lie on opposite sides, so a
            ' boundary that merely touches the ray there adds nothing.
            If y(i) = yp Then
                If x(i) >= xp Then
                    If y((i + n - 1) Mod n) < y(i) And y(i) < y((i + n + 1) Mod n) Or y((i + n - 1) Mod n) > y(i) And y(i) > y((i + n + 1) Mod n) Then
                        dem = dem + 1
                    End If
                    ' If the next vertex is also on the ray, the edge runs along it, and the
                    ' vertices before and after that run decide the count. At that next vertex the
                    ' strict tests fail, because its previous neighbour has equal y, so the run is
                    ' not counted twice.
                    If y((i + n + 1) Mod n) = yp Then
                        If y((i + n - 1) Mod n) < y(i) And y(i) < y((i + n + 2) Mod n) Or y((i + n - 1) Mod n) > y(i) And y(i) > y((i + n + 2) Mod n) Then
                            dem = dem + 1
                        End If
                    End If
                End If
            Else
                ' Only edges whose ends lie strictly on opposite sides of yp are used. xcao is the
                ' edge's x at height yp, found by linear interpolation.
                If y(i) < yp And yp < y((i + n + 1) Mod n) Or y(i) > yp And yp > y((i + n + 1) Mod n) Then
                    dA = x((i + n + 1) Mod n) - x(i)
                    dB = yp - y(i)
                    dy = y((i + n + 1) Mod n) - y(i)
                    xcao = x(i) + dA * dB / dy
                    If (xcao > xp) Then
                        dem = dem + 1
                    End If
                End If
            End If
        Next i
        k = dem Mod 2
        InPolyline = (k <> 0)
    End Function

    'Xac dinh vi tri cua diem (xp,yp) doi voi duong bac nhat qua diem (x1,y1) va (x2,y2) 
    Function WhichSide(ByRef xp As Double, ByRef yp As Double, ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double) As Integer
        Dim d As Double
        ' d is the cross product of (x2-x1, y2-y1) with (xp-x1, yp-y1). It is positive when the
        ' point is left of the direction 1→2, which returns -1; exact zero means collinear.
        ' Example: the line (0,0)→(1,0) with the point (0,1) gives d = 1, so -1 is returned.
        d = (yp - y1) * (x2 - x1) - (y2 - y1) * (xp - x1)
        If d > 0 Then
            WhichSide = -1
        ElseIf d < 0 Then
            WhichSide = 1
        Else
            WhichSide = 0
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the two segments properly cross, meaning each segment's ends lie
    ''' strictly on opposite sides of the other's line. Touching at an endpoint or collinear overlap
    ''' gives a zero side code, and therefore False.
    ''' </summary>
    Function Intersect(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, _
                    ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double) As Boolean
        Dim side1 As Integer
        Dim side2 As Integer
        Dim side3 As Integer
        Dim side4 As Integer

        side1 = WhichSide(x1, y1, x3, y3, x4, y4)
        side2 = WhichSide(x2, y2, x3, y3, x4, y4)
        side3 = WhichSide(x3, y3, x1, y1, x2, y2)
        side4 = WhichSide(x4, y4, x1, y1, x2, y2)

        If (side1 * side2 < 0 And side3 * side4 < 0) Then
            Intersect = True
        Else
            Intersect = False
        End If
    End Function
    'Tim diem (Px,Py) thuoc tam giac (Ax,Ay),(Bx,By),(Cx,Cy)
    Function InTri(ByVal Px As Double, ByVal Py As Double, ByVal Ax As Double, ByVal Ay As Double, _
         ByVal Bx As Double, ByVal By As Double, ByVal Cx As Double, ByVal Cy As Double) As Short
        ' Returns 1 strictly inside, and 12, 23 or 31 on edge AB, BC or CA (a vertex counts as on
        ' an edge). It returns 0 outside. Equal signs of d1, d2 and d3 mean inside whichever way
        ' the triangle winds. Zero tests are exact.
        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double
        ' Example: A(0,0), B(2,0), C(0,2) and P(1,0) give d1 = 0, d2 = 2 and d3 = 2, so the result
        ' is 12.
        d1 = (Py - Ay) * (Bx - Ax) - (Px - Ax) * (By - Ay)
        d2 = (Py - By) * (Cx - Bx) - (Px - Bx) * (Cy - By)
        d3 = (Py - Cy) * (Ax - Cx) - (Px - Cx) * (Ay - Cy)
        If d1 * d2 * d3 = 0 Then
            If d1 = 0 Then
                If d2 * d3 > 0 Then
                    InTri = 12
                Else
                    InTri = 0
                End If
            End If
            ' These checks run in turn. At a vertex two of d1..d3 are zero and each of these
            ' branches sets 0, so the three lines after them pick an edge through that vertex.
            If d2 = 0 Then
                If d1 * d3 > 0 Then
                    InTri = 23
                Else
                    InTri = 0
                End If
            End If
            If d3 = 0 Then
                If d1 * d2 > 0 Then
                    InTri = 31
                Else
                    InTri = 0
                End If
            End If
            If (d1 = 0 And d2 = 0 And d3 <> 0) Then InTri = 12
            If (d2 = 0 And d3 = 0 And d1 <> 0) Then InTri = 23
            If (d3 = 0 And d1 = 0 And d2 <> 0) Then InTri = 31
        ElseIf d1 * d2 > 0 Then
            If d2 * d3 > 0 Then
                InTri = 1
            Else
                InTri = 0
            End If
        Else
            InTri = 0
        End If
    End Function
    ''' <summary>
    ''' Filled by ReadTINtoDraw from index 1 onward; Hns also starts its scan at 1.
    ''' </summary>
    Public TINdraw() As TIN
    Public EntPolyline As Integer
    Public LThung() As Integer 'Mang lu thung
    Public DgDactrung() As Integer 'Mang cac duong dac truong

    'Doc cac tam giac trong khi
    Sub ReadTINtoDraw(ByVal TINBlock As String)
        ' Copies the first three vertices of each entity in the first block named TINBlock into
        ' TINdraw, then returns. If no block matches, TINdraw stays 0 to 1001 with every element
        ' zero.
        Dim i As Integer
        Dim Tent As Integer
        Dim pEnt As Integer
        Dim sEnt As Integer
        ReDim TINdraw(0 To 1001)
        pEnt = frmDrawing.Draw.GetFirstBlock 'Tim ten cua block
        While pEnt <> 0
            If frmDrawing.Draw.BlockGetName(pEnt) = TINBlock Then
                frmDrawing.ProgressBar1.Visible = True
                frmDrawing.ProgressBar1.Minimum = 0
                frmDrawing.ProgressBar1.Maximum = frmDrawing.Draw.BlockCountEntities(pEnt)

                Tent = frmDrawing.Draw.BlockGetFirstPtr(pEnt)
                Do While Tent
                    sEnt = frmDrawing.Draw.GetEntityByPtr(Tent)
                    ' The array grows by 1000 whenever i is a multiple of 1000, so capacity always
                    ' stays ahead of the next write at i + 1. DoEvents lets the progress bar
                    ' repaint.
                    If i Mod 1000 = 0 Then
                        ReDim Preserve TINdraw(0 To UBound(TINdraw) + 1000)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                    i = i + 1
                    frmDrawing.ProgressBar1.Value = i
                    ' The drawing's Y value goes into x and its X value into y for all three
                    ' vertices.
                    TINdraw(i).x1 = frmDrawing.Draw.PlineGetY(sEnt, 0)
                    TINdraw(i).y1 = frmDrawing.Draw.PlineGetX(sEnt, 0)
                    TINdraw(i).z1 = frmDrawing.Draw.PlineGetZ(sEnt, 0)
                    TINdraw(i).x2 = frmDrawing.Draw.PlineGetY(sEnt, 1)
                    TINdraw(i).y2 = frmDrawing.Draw.PlineGetX(sEnt, 1)
                    TINdraw(i).z2 = frmDrawing.Draw.PlineGetZ(sEnt, 1)
                    TINdraw(i).x3 = frmDrawing.Draw.PlineGetY(sEnt, 2)
                    TINdraw(i).y3 = frmDrawing.Draw.PlineGetX(sEnt, 2)
                    TINdraw(i).z3 = frmDrawing.Draw.PlineGetZ(sEnt, 2)
                    Tent = frmDrawing.Draw.BlockGetNextPtr(pEnt, Tent)
                Loop
                frmDrawing.ProgressBar1.Visible = False
                ' Trims the array so that UBound(TINdraw) equals the number of triangles read.
                ReDim Preserve TINdraw(0 To i)
                Return
            End If
            pEnt = frmDrawing.Draw.GetNextBlock(pEnt)
        End While
    End Sub
    ''' <summary>
    ''' Returns the z of the plane through the three points at (xp, yp) by Cramer's rule. det is
    ''' twice the triangle's signed area, so collinear points give a Double result of infinity or
    ''' NaN. Example: (0,0,0), (1,0,1), (0,1,2) give det = 1, det0 = 0, detX = 1 and detY = 2, which
    ''' yields z = x + 2y.
    ''' </summary>
    Function HNoiSuy(ByVal xp As Double, ByVal yp As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, _
    ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, _
    ByVal x3 As Double, ByVal y3 As Double, ByVal z3 As Double) As Double
        Dim det As Double
        Dim detX As Double
        Dim detY As Double
        Dim det0 As Double

        det = x2 * y3 + x1 * y2 + y1 * x3 - y1 * x2 - x1 * y3 - y2 * x3
        det0 = (x2 * y3 - x3 * y2) * z1 - (x1 * y3 - x3 * y1) * z2 + (x1 * y2 - x2 * y1) * z3
        detX = -(y3 - y2) * z1 + (y3 - y1) * z2 - (y2 - y1) * z3
        detY = (x3 - x2) * z1 - (x3 - x1) * z2 + (x2 - x1) * z3
        HNoiSuy = (det0 + detX * xp + detY * yp) / det 'Gia tri cao do can tim

    End Function
    ''' <summary>
    ''' Interpolates from the first triangle at index 1 or above whose InTri result is nonzero, so
    ''' an edge point uses the first triangle that shares that edge. It returns -1000000 when no
    ''' triangle matches.
    ''' </summary>
    Function Hns(ByVal xp As Double, ByVal yp As Double, ByVal TINns() As TIN) As Double
        Dim i As Integer
        Hns = -1000000
        For i = 1 To UBound(TINns)
            If InTri(xp, yp, TINns(i).x1, TINns(i).y1, TINns(i).x2, TINns(i).y2, TINns(i).x3, TINns(i).y3) Then
                Hns = HNoiSuy(xp, yp, TINns(i).x1, TINns(i).y1, TINns(i).z1, TINns(i).x2, TINns(i).y2, TINns(i).z2, TINns(i).x3, TINns(i).y3, TINns(i).z3)
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Sorts Array(First..Last) ascending in place, since the array object is shared with the
    ''' caller even when passed ByVal. Elements are swapped around the middle element's value until
    ''' Low passes High, and then each side is sorted recursively. Example: {3,1,2} with pivot 1
    ''' becomes {1,3,2}, and the right part then gives {1,2,3}.
    ''' </summary>
    Sub QuickSort(ByVal Array() As Integer, ByVal First As Long, ByVal Last As Long)
        Dim Low, High As Long
        Dim MidVal As Double
        Dim Temp As Double

        'Khởi tạo:
        Low = First
        High = Last

        'Lấy giá trị so sánh ở giữa mảng (hoặc chọn tùy ý):
        MidVal = Array((First + Last) \ 2)

        'Lặp cho đến khi Low > High
        Do

            'Tìm phần tử đầu tiên trong khóa hiện tại không nhỏ hơn
            'giá trị được so sánh:
            Do While Array(Low) < MidVal
                Low = Low + 1
            Loop

            'Tìm phần tử cuối cùng trong khóa hiện tại không lớn hơn
            'giá trị được so sánh:
            Do While Array(High) > MidVal
                High = High - 1
            Loop

            'Nếu tìm được cặp để tráo đổi ...
            If Low <= High Then
                Temp = Array(Low)
                Array(Low) = Array(High)
                Array(High) = Temp

                'Khởi tạo lại cho lần lặp kế
                Low = Low + 1
                High = High - 1
            End If

            'Và lặp cho đến khi Low > High
        Loop While Low <= High

        'Sắp xếp nhánh trái
        If First < High Then QuickSort(Array, First, High)

        'Sắp xếp nhánh phải
        If Low < Last Then QuickSort(Array, Low, Last)
    End Sub
End Module
