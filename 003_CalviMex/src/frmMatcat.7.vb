' Draws a survey route and the ticks across it on the shared drawing in frmDrawing.Draw. Every
' direction is an azimuth measured from +Y toward +X, so a step of length L along azimuth t adds
' L·cos t to y and L·sin t to x. VeTuyen starts at a picked point and walks the stations in
' BangTD, turning by each station's angle. At each station it writes elevation labels for the
' centreline and for the left and right offsets in DataHTrai/DataSTrai and DataHPhai/DataSPhai,
' then builds the route polyline and stores it in EntPolyline. ChiCocTrenTuyen reads that same
' EntPolyline, so it only works once EntPolyline has been set; it turns a picked point into a
' 2-unit tick across the polyline and erases the point.
Partial Friend Class frmMatcat
    Inherits System.Windows.Forms.Form

    Public Sub ChiCocTrenTuyen(ByVal hEntPoint As Integer)
        Const PI As Double = 3.14159265358979
        Dim y0 As Double = frmDrawing.Draw.PointGetY(hEntPoint)
        Dim x0 As Double = frmDrawing.Draw.PointGetX(hEntPoint)
        Dim hCoc As Integer
        Dim m As Short = -1
        ' Looks for a vertex that equals the picked point within 0.00001 in both x and y. m stays
        ' -1 when none matches, and if vertices repeat, the first match wins.
        For i = 0 To frmDrawing.Draw.PlineGetNumVers(EntPolyline) - 1
            If Math.Abs(y0 - frmDrawing.Draw.PlineGetY(EntPolyline, i)) < 0.00001 And Math.Abs(x0 - frmDrawing.Draw.PlineGetX(EntPolyline, i)) < 0.00001 Then
                m = i
                Exit For
            End If
        Next
        If m >= 0 Then
            ' The first vertex has no incoming leg, so its tick is set square to the first
            ' segment, by the same perpendicular rule the last vertex uses.
            If m = 0 Then
                Dim y1, y2, x1, x2, deltaY, deltaX, a, b, d As Double
                y1 = frmDrawing.Draw.PlineGetY(EntPolyline, m)
                x1 = frmDrawing.Draw.PlineGetX(EntPolyline, m)
                y2 = frmDrawing.Draw.PlineGetY(EntPolyline, m + 1)
                x2 = frmDrawing.Draw.PlineGetX(EntPolyline, m + 1)
                deltaY = y2 - y1
                deltaX = x2 - x1
                a = alfa(deltaY, deltaX)
                ' b and d are the two perpendiculars, a+90° and a+270°, each brought back below 2π
                ' by one subtraction. The tick reaches 1 unit to each side: with a = 0 (segment
                ' heading +Y), d = 3π/2 gives (x1-1, y1) and b = π/2 gives (x1+1, y1).
                b = a + PI / 2
                If b > 2 * PI Then b = b - 2 * PI
                d = a + 3 * PI / 2
                If d > 2 * PI Then d = d - 2 * PI
                Dim y As Double = y1 + Math.Cos(d)
                Dim x As Double = x1 + Math.Sin(d)
                Dim y3 As Double = y1 + Math.Cos(b)
                Dim x3 As Double = x1 + Math.Sin(b)

                hCoc = frmDrawing.Draw.AddLine(x, y, 0, x3, y3, 0)
                frmDrawing.Draw.EntityPutLayerID(hCoc, GetIdLayer(cboPlineName.Text & "_COC"))
                ' The point is erased only after the tick exists, and each branch refreshes the
                ' display itself.
                frmDrawing.Draw.EntityErase(hEntPoint, 1)
                frmDrawing.Draw.Update()

            ElseIf m = frmDrawing.Draw.PlineGetNumVers(EntPolyline) - 1 Then
                Dim y1, y2, x1, x2, deltaY, deltaX, a, b, d As Double
                y1 = frmDrawing.Draw.PlineGetY(EntPolyline, m - 1)
                x1 = frmDrawing.Draw.PlineGetX(EntPolyline, m - 1)
                y2 = frmDrawing.Draw.PlineGetY(EntPolyline, m)
                x2 = frmDrawing.Draw.PlineGetX(EntPolyline, m)
                deltaY = y2 - y1
                deltaX = x2 - x1
                a = alfa(deltaY, deltaX)
                b = a + PI / 2
                If b > 2 * PI Then b = b - 2 * PI
                d = a + 3 * PI / 2
                If d > 2 * PI Then d = d - 2 * PI
                Dim y As Double = y2 + Math.Cos(d)
                Dim x As Double = x2 + Math.Sin(d)
                Dim y3 As Double = y2 + Math.Cos(b)
                Dim x3 As Double = x2 + Math.Sin(b)

                hCoc = frmDrawing.Draw.AddLine(x, y, 0, x3, y3, 0)
                frmDrawing.Draw.EntityPutLayerID(hCoc, GetIdLayer(cboPlineName.Text & "_COC"))
                frmDrawing.Draw.EntityErase(hEntPoint, 1)
                frmDrawing.Draw.Update()

            Else
                Dim y1, y2, y3, x1, x2, x3, deltaY, deltaX, a, b, d As Double
                y1 = frmDrawing.Draw.PlineGetY(EntPolyline, m - 1)
                x1 = frmDrawing.Draw.PlineGetX(EntPolyline, m - 1)
                y2 = frmDrawing.Draw.PlineGetY(EntPolyline, m)
                x2 = frmDrawing.Draw.PlineGetX(EntPolyline, m)
                y3 = frmDrawing.Draw.PlineGetY(EntPolyline, m + 1)
                x3 = frmDrawing.Draw.PlineGetX(EntPolyline, m + 1)
                deltaY = y3 - y2
                deltaX = x3 - x2
                ' b is the azimuth out to the next vertex and d the azimuth back to the previous
                ' one. a = b - d, lifted by 2π when negative, is the angle turned clockwise from
                ' the back leg to the forward leg.
                b = alfa(deltaY, deltaX)
                deltaY = y1 - y2
                deltaX = x1 - x2
                d = alfa(deltaY, deltaX)
                a = b - d
                If a < 0 Then a = 2 * PI + a
                ' b + π - a/2 points opposite the bisector of that angle and d = b + π points
                ' along it, so the tick lies on the bisector. Example: for a straight run heading
                ' +Y, b = 0 and d = π give a = π after lifting -π, so b = π/2 and d = 3π/2, the
                ' same square tick the end vertices get.
                b = b + PI - a / 2
                If b > 2 * PI Then b = b - 2 * PI
                d = b + PI
                If d > 2 * PI Then d = d - 2 * PI
                Dim y As Double = y2 + Math.Cos(d)
                Dim x As Double = x2 + Math.Sin(d)
                Dim y4 As Double = y2 + Math.Cos(b)
                Dim x4 As Double = x2 + Math.Sin(b)

                hCoc = frmDrawing.Draw.AddLine(x, y, 0, x4, y4, 0)
                frmDrawing.Draw.EntityPutLayerID(hCoc, GetIdLayer(cboPlineName.Text & "_COC"))
                frmDrawing.Draw.EntityErase(hEntPoint, 1)
                frmDrawing.Draw.Update()
            End If
        Else

            ' The point is not a vertex, so each segment is tested in order. The first segment
            ' that contains the point gets a tick square to it, centred on the point.
            Dim kt As Boolean = False
            Dim hGocCoc As Integer
            For i = 0 To frmDrawing.Draw.PlineGetNumVers(EntPolyline) - 2
                Dim y1, y2, x1, x2, deltaY, deltaX, a, s3, s32 As Double
                y1 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
                x1 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
                y2 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
                x2 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)
                deltaY = y2 - y1
                deltaX = x2 - x1
                a = alfa(deltaY, deltaX)
                ' kiem tra goc a, va goc a so voi truc x duong ngoai
                s3 = Math.Sqrt((deltaY * deltaY) + (deltaX * deltaX))
                deltaY = y0 - y1
                deltaX = x0 - x1
                Dim a_i As Double = alfa(deltaY, deltaX)
                s32 = Math.Sqrt((deltaY * deltaY) + (deltaX * deltaX))
                ' The point counts as on the segment when its azimuth from the segment start
                ' matches the segment's azimuth within 0.00001 rad and it is nearer than the
                ' segment's end. Because the test is by angle, the allowed sideways offset grows
                ' with distance: about 0.001 at 100 units along.
                If Math.Abs(a - a_i) < 0.00001 And s32 < s3 Then
                    Dim b, d, y3, x3 As Double
                    b = a + PI / 2
                    If b > 2 * PI Then b = b - 2 * PI
                    d = a + 3 * PI / 2
                    If d > 2 * PI Then d = d - 2 * PI
                    Dim y As Double = y0 + Math.Cos(d)
                    Dim x As Double = x0 + Math.Sin(d)
                    Dim y4 As Double = y0 + Math.Cos(b)
                    Dim x4 As Double = x0 + Math.Sin(b)
                    hCoc = frmDrawing.Draw.AddLine(x, y, 0, x4, y4, 0)
                    frmDrawing.Draw.EntityPutLayerID(hCoc, GetIdLayer(cboPlineName.Text & "_COC"))
                    frmDrawing.Draw.EntityErase(hEntPoint, 1)
                    frmDrawing.Draw.Update()
                    kt = True
                    Exit For
                End If
            Next
            ' When no segment contains the point, it is still erased but no tick is drawn.
            If kt = False Then
                frmDrawing.Draw.EntityErase(hEntPoint, 1)
                frmDrawing.Draw.Update()
            End If

        End If


    End Sub

    Public Sub VeTuyen(ByVal hEntPoint As Integer)
        Const PI As Double = 3.14159265358979

        ' The bar advances only during the row-counting pass further down, not while drawing.
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = BangTD.RowCount
        Dim tenpline As String = cboTuyen.Text
        Dim hTextTuyen As Double = Val(txtHTextTD.Text)
        Dim kieuso As String = txtDCX_TD.Text
        Dim nTrai, nPhai As Integer
        ' The loops below run j up to the column count minus two, so the last column of each
        ' height grid is never read.
        nTrai = DataHTrai.ColumnCount - 1
        nPhai = DataHPhai.ColumnCount - 1

        ' The picked start point is moved onto the route's _Goc layer, and the tick and label
        ' layers are created before anything is drawn on them.
        frmDrawing.Draw.AddLayer(tenpline & "_Goc", 1, 1, 1)
        frmDrawing.Draw.EntityPutLayerID(hEntPoint, GetIdLayer(tenpline & "_Goc"))
        frmDrawing.Draw.AddLayer(tenpline & "_Coc", 6, 1, 1)
        frmDrawing.Draw.AddLayer("Docao", 22, 1, 1)

        '*******************tim Np xuat phat cho tuyen***************************
        frmDrawing.Draw.ClearVertices()
        Dim y, x, y2, x2, y3, x3, deltaY, deltaX As Double
        Dim cao As Double
        y = frmDrawing.Draw.PointGetY(hEntPoint)
        x = frmDrawing.Draw.PointGetX(hEntPoint)
        ' Row 0 is the start station; its elevation is both the label text and the label's z.
        cao = Val(BangTD.Rows(0).Cells(2).Value)
        Dim hDoCao As Integer = frmDrawing.Draw.AddText2(Format(cao, kieuso), x, y, cao, 0, hTextTuyen, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))

        frmDrawing.Draw.AddVertex2(x, y, cao, 0, 1, 1)

        Dim al, alPh, alfaTrai, PhaiContg, phaiPhu, dY, dX As Double
        ' The starting azimuth π/2 makes the first leg head +X. The right side alPh = π points -Y,
        ' and the left side phaiPhu = 2π points +Y, since the wrap test is strictly greater than.
        al = PI / 2
        alPh = al + PI / 2
        If alPh > 2 * PI Then alPh = alPh - 2 * PI
        phaiPhu = al + 3 * PI / 2
        If phaiPhu > 2 * PI Then phaiPhu = phaiPhu - 2 * PI
        dY = y + Math.Cos(phaiPhu)
        dX = x + Math.Sin(phaiPhu)
        y3 = y + Math.Cos(alPh)
        x3 = x + Math.Sin(alPh)

        ' A 2-unit tick at the start, running from the left side to the right side.
        Dim hCoc As Integer = frmDrawing.Draw.AddLine(dX, dY, 0, x3, y3, 0)
        frmDrawing.Draw.EntityPutLayerID(hCoc, GetIdLayer(tenpline & "_Coc"))


        Dim canhTrai, canhPhai, s As Double
        s = 0
        For j = 0 To nTrai - 1

            If DataHTrai.Rows(0).Cells(j).Value <> Nothing Then
                ' With OptTN_KCdon checked, the distance cells are cumulative from the centreline,
                ' so each becomes a step by subtracting the running total s; otherwise each cell
                ' is already a step. Either way s ends as the distance from the centreline.
                ' Cumulative cells 5 and 12 give steps 5 and 7 and s = 5, then 12. Empty columns
                ' are skipped and leave s unchanged.
                If OptTN_KCdon.Checked Then
                    'Neu chon nha nuoc
                    If j = 0 Then
                        canhTrai = Val(DataSTrai.Rows(0).Cells(j).Value)
                    Else
                        canhTrai = Val(DataSTrai.Rows(0).Cells(j).Value) - s
                    End If

                Else
                    'Neu tu do
                    canhTrai = Val(DataSTrai.Rows(0).Cells(j).Value)
                End If
                s = s + canhTrai

                dY = y + s * Math.Cos(phaiPhu)
                dX = x + s * Math.Sin(phaiPhu)

                cao = Val(DataHTrai.Rows(0).Cells(j).Value)
                hDoCao = frmDrawing.Draw.AddText2(Format(cao, kieuso), dX, dY, cao, 0, hTextTuyen, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))
            End If
        Next j
        ' s restarts at the centreline before the right-hand offsets, which are laid along alPh
        ' instead of phaiPhu.
        s = 0

        For j = 0 To nPhai - 1

            If DataHPhai.Rows(0).Cells(j).Value <> Nothing Then
                If OptTN_KCdon.Checked Then
                    'Neu chon nha nuoc
                    If j = 0 Then
                        canhPhai = Val(DataSPhai.Rows(0).Cells(j).Value)
                    Else
                        canhPhai = Val(DataSPhai.Rows(0).Cells(j).Value) - s
                    End If

                Else
                    'Neu tu do
                    canhPhai = Val(DataSPhai.Rows(0).Cells(j).Value)
                End If
                s = s + canhPhai
                dY = y + s * Math.Cos(alPh)
                dX = x + s * Math.Sin(alPh)

                cao = Val(DataHPhai.Rows(0).Cells(j).Value)
                hDoCao = frmDrawing.Draw.AddText2(Format(cao, kieuso), dX, dY, cao, 0, hTextTuyen, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))
            End If
        Next j
        '*******************het tim diem Np***************************

        '*******************ve cacment***************************
        Dim a, b, n, alTrai, cPhaiPhu, dY2, dX2 As Double

        '---------dem so goc bam coc--------------
        nCoc = 0
        ' Counts rows whose first four cells are all filled. The drawing loop then uses rows 0 to
        ' nCoc-1, so the filled rows have to come first with no gaps.
        For i = 0 To BangTD.RowCount - 1
            ProgressBar1.Value = i
            If BangTD.Rows(i).Cells(0).Value <> Nothing And BangTD.Rows(i).Cells(1).Value <> Nothing And BangTD.Rows(i).Cells(2).Value <> Nothing And BangTD.Rows(i).Cells(3).Value <> Nothing Then
                nCoc += 1
            End If
        Next
        ' Row 0 is the start point, so stations begin at row 1. x, y and al carry over from one
        ' station to the next.
        For i = 1 To nCoc - 1
            ' With OptTD_KCdon checked, column 1 is cumulative chainage and the step is the
            ' difference from the previous row (120 after 100 moves 20); otherwise column 1 is the
            ' step itself.
            If OptTD_KCdon.Checked Then
                canhTrai = Val(BangTD.Rows(i).Cells(1).Value) - Val(BangTD.Rows(i - 1).Cells(1).Value)
            Else
                canhTrai = Val(BangTD.Rows(i).Cells(1).Value)
            End If


            y = y + canhTrai * Math.Cos(al)
            x = x + canhTrai * Math.Sin(al)

            've do cao goc bam coc
            ' *************************************************ve do cao goc coc**************************
            cao = Val(BangTD.Rows(i).Cells(2).Value)
            hDoCao = frmDrawing.Draw.AddText2(Format(cao, kieuso), x, y, cao, 0, hTextTuyen, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))

            '*************************************************ve cac duong coc***********************************
            dong = BangTD.Rows(i).Cells(3).Value.ToString

            ' TachXau splits the column 3 angle text into MangXau, read here as degrees, minutes
            ' and seconds: 90, 30, 0 gives 90.5°, about 1.5795 rad.
            TachXau(dong)
            Dim d1, m1, gp2, ld As Integer
            Dim s1 As Double

            d1 = Val(MangXau(0))
            m1 = Val(MangXau(1))

            s1 = Val(MangXau(2))

            alTrai = (d1 + m1 / 60 + s1 / 3600) * PI / 180

            ' The new azimuth is the back azimuth of the incoming leg (al + π) turned clockwise by
            ' the station angle. An angle of 180° gives al + 2π, so the heading is unchanged; 90°
            ' from a heading of π/2 gives 2π, a turn from +X to +Y.
            al = al + alTrai + PI
            If al > 2 * PI Then al = al - 2 * PI

            ' Any angle not exactly π marks a bend, and every bend adds a polyline vertex. The
            ' vertex is added while cao still holds the station elevation, before the offset loops
            ' reuse cao.
            If alTrai <> PI Then
                frmDrawing.Draw.AddVertex2(x, y, cao, 0, 1, 1)

                ' Same bisector rule as ChiCocTrenTuyen, with al as the outgoing azimuth and
                ' alTrai as the angle. b is the right-hand half of the bisector and cPhaiPhu the
                ' left-hand half, so left offsets go along cPhaiPhu and right offsets along b. For
                ' alTrai = π this gives b = al + π/2, matching the straight case.
                b = al + PI - alTrai / 2
                If b > 2 * PI Then b = b - 2 * PI
                cPhaiPhu = b + PI
                If cPhaiPhu > 2 * PI Then cPhaiPhu = cPhaiPhu - 2 * PI
                dY2 = y + Math.Cos(cPhaiPhu)
                dX2 = x + Math.Sin(cPhaiPhu)
                Dim y5 As Double = y + Math.Cos(b)
                Dim x5 As Double = x + Math.Sin(b)
                hCoc = frmDrawing.Draw.AddLine(dX2, dY2, 0, x5, y5, 0)
                frmDrawing.Draw.EntityPutLayerID(hCoc, GetIdLayer(tenpline & "_Coc"))
                s = 0

                For j = 0 To nTrai - 1

                    ' The offset grids are read at the same row i as BangTD, so their rows have to
                    ' line up with the stations.
                    If DataHTrai.Rows(i).Cells(j).Value <> Nothing Then

                        If OptTN_KCdon.Checked Then
                            'Neu chon nha nuoc
                            If j = 0 Then
                                canhTrai = Val(DataSTrai.Rows(i).Cells(j).Value)
                            Else
                                canhTrai = Val(DataSTrai.Rows(i).Cells(j).Value) - s
                            End If

                        Else
                            'Neu tu do
                            canhTrai = Val(DataSTrai.Rows(i).Cells(j).Value)
                        End If
                        s = s + canhTrai

                        dY = y + s * Math.Cos(cPhaiPhu)
                        dX = x + s * Math.Sin(cPhaiPhu)

                        cao = Val(DataHTrai.Rows(i).Cells(j).Value)

                        hDoCao = frmDrawing.Draw.AddText2(Format(cao, kieuso), dX, dY, cao, 0, hTextTuyen, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))
                    End If
                Next j
                s = 0
                For j = 0 To nPhai - 1

                    If DataHPhai.Rows(i).Cells(j).Value <> Nothing Then

                        If OptTN_KCdon.Checked Then
                            'Neu chon nha nuoc
                            If j = 0 Then
                                canhPhai = Val(DataSPhai.Rows(i).Cells(j).Value)
                            Else
                                canhPhai = Val(DataSPhai.Rows(i).Cells(j).Value) - s
                            End If

                        Else
                            'Neu tu do
                            canhPhai = Val(DataSPhai.Rows(i).Cells(j).Value)
                        End If
                        s = s + canhPhai

                        dY = y + s * Math.Cos(b)
                        dX = x + s * Math.Sin(b)

                        cao = Val(DataHPhai.Rows(i).Cells(j).Value)

                        hDoCao = frmDrawing.Draw.AddText2(Format(cao, kieuso), dX, dY, cao, 0, hTextTuyen, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))
                    End If
                Next
            Else
                ' A straight station adds a vertex only when it is the last one, so straight
                ' stations in between add no vertex but the polyline still reaches the final
                ' station.
                If i = nCoc - 1 Then
                    frmDrawing.Draw.AddVertex2(x, y, cao, 0, 1, 1)
                End If

                ' On a straight station the tick and offsets are square to the heading, as at the
                ' start point.
                b = al + PI / 2
                If b > 2 * PI Then b = b - 2 * PI
                cPhaiPhu = al + 3 * PI / 2
                If cPhaiPhu > 2 * PI Then cPhaiPhu = cPhaiPhu - 2 * PI
                dY2 = y + Math.Cos(cPhaiPhu)
                dX2 = x + Math.Sin(cPhaiPhu)
                Dim y5 As Double = y + Math.Cos(b)
                Dim x5 As Double = x + Math.Sin(b)
                hCoc = frmDrawing.Draw.AddLine(dX2, dY2, 0, x5, y5, 0)
                frmDrawing.Draw.EntityPutLayerID(hCoc, GetIdLayer(tenpline & "_Coc"))
                s = 0
                For j = 0 To nTrai - 1

                    If DataHTrai.Rows(i).Cells(j).Value <> Nothing Then

                        If OptTN_KCdon.Checked Then
                            'Neu chon nha nuoc
                            If j = 0 Then
                                canhTrai = Val(DataSTrai.Rows(i).Cells(j).Value)
                            Else
                                canhTrai = Val(DataSTrai.Rows(i).Cells(j).Value) - s
                            End If

                        Else
                            'Neu tu do
                            canhTrai = Val(DataSTrai.Rows(i).Cells(j).Value)
                        End If
                        s = s + canhTrai

                        dY = y + s * Math.Cos(cPhaiPhu)
                        dX = x + s * Math.Sin(cPhaiPhu)
                        cao = Val(DataHTrai.Rows(i).Cells(j).Value)
                        hDoCao = frmDrawing.Draw.AddText2(Format(cao, kieuso), dX, dY, cao, 0, hTextTuyen, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))
                    End If
                Next j
                s = 0
                For j = 0 To nPhai - 1

                    If DataHPhai.Rows(i).Cells(j).Value <> Nothing Then
                        If OptTN_KCdon.Checked Then
                            'Neu chon nha nuoc
                            If j = 0 Then
                                canhPhai = Val(DataSPhai.Rows(i).Cells(j).Value)
                            Else
                                canhPhai = Val(DataSPhai.Rows(i).Cells(j).Value) - s
                            End If

                        Else
                            'Neu tu do
                            canhPhai = Val(DataSPhai.Rows(i).Cells(j).Value)
                        End If
                        s = s + canhPhai

                        dY = y + s * Math.Cos(b)
                        dX = x + s * Math.Sin(b)

                        cao = Val(DataHPhai.Rows(i).Cells(j).Value)

                        hDoCao = frmDrawing.Draw.AddText2(Format(cao, kieuso), dX, dY, cao, 0, hTextTuyen, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(hDoCao, GetIdLayer("Docao"))
                    End If
                Next j
            End If

        Next i
        ' The buffered vertices become the route polyline, kept in EntPolyline for ChiCocTrenTuyen
        ' and placed on a layer named after the route. Its length is shown in txtSmax with the
        ' same number format as the labels.
        EntPolyline = frmDrawing.Draw.AddPolyline(0, 0)
        frmDrawing.Draw.AddLayer(cboTuyen.Text, 1, 1, 1)
        frmDrawing.Draw.EntityPutLayerID(EntPolyline, mdCadApi3.GetIdLayer(cboTuyen.Text))
        txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(EntPolyline), txtDCX_TD.Text)


        ' The bar is hidden only after all drawing is done, then the display is refreshed once.
        ProgressBar1.Visible = False
        frmDrawing.Draw.Update()

    End Sub


End Class
