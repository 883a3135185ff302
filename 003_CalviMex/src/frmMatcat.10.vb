' Builds the stake list for the route chosen in cboTuyen, labels each stake in the drawing, and
' switches the left and right elevation grids between absolute values and values relative to each
' stake. The stake routine first checks for three layers: the route layer, which must hold a
' polyline; the "_GOC" layer; and the "_COC" layer, whose lines must lie on the route. It then
' walks the polyline segment by segment to fill the shared Coc array and nCoc with handle,
' chainage, angle and name. It sorts that array by chainage and writes the labels to a freshly
' rebuilt "_TENCOC" layer. The label text is taken from BangTD row by row, so BangTD must list the
' stakes in the same sorted order.
Option Strict Off
Option Explicit On

Partial Friend Class frmMatcat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs as a chain of checks, each of which can stop it with a warning. After the checks it
    ''' matches, sorts, then draws. It shares hLayer, hEnt, EntPolyline, nVer, nCoc, Coc, jj, hf, i
    ''' and j with the rest of the form, and rewrites EntPolyline, nVer, Coc and nCoc on every run.
    ''' </summary>
    Private Sub cmdThongsoCoc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdThongsoCoc.Click
        Dim delayer As Integer
        Dim alfa1, alfa2, deltaAlfa As Double
        Dim X, Y, x1, y1, x2, y2 As Double
        Dim nCC(), kC, kTD As Integer
        Dim Sd, Ld, Sc, hText As Double
        Dim x3, y3, x4, y4 As Double
        Dim kTDC As Short
        Dim hCC As Integer
        Dim flag As Boolean
        Dim sTen As String
        ' Any runtime error from here on, such as a bad handle, an empty text box or a missing
        ' BangTD row, is skipped and execution carries on with the next statement.
        On Error Resume Next
        'Lay tuyen
        flag = False
        ' Only the first polyline on a matching layer is taken. The outer loop keeps scanning
        ' after a match, so if several layers share the name, the last one wins.
        hLayer = frmDrawing.Draw.GetFirstLayer
        Do While hLayer <> 0
            If frmDrawing.Draw.LayerGetName(hLayer) = cboTuyen.Text Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        flag = True
                        EntPolyline = hEnt
                        nVer = frmDrawing.Draw.PlineGetNumVers(EntPolyline)
                        ' The text of txtDCX_TD is used as the Format pattern here and for every
                        ' chainage string below.
                        txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(EntPolyline), txtDCX_TD.Text)
                        Exit Do
                    End If
                    hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                Loop
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        If flag = False Then
            MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If
        flag = False

        ' This fails in two ways: the "_GOC" layer exists but has no entity of type 1 (caught
        ' inside the loop), or the layer is absent (caught by flag after the loop).
        hLayer = frmDrawing.Draw.GetFirstLayer
        Do While hLayer <> 0
            If frmDrawing.Draw.LayerGetName(hLayer) = (cboTuyen.Text & "_GOC") Then
                kC = 0
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = 1 Then
                        kC = kC + 1
                        hCC = hEnt
                        flag = True
                        Exit Do
                    End If
                    hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                Loop
                If kC = 0 Then
                    MsgBox("Gốc tuyến chưa được chọn, Hãy chỉ gốc tuyến.", MsgBoxStyle.Exclamation, "Cảnh báo")
                    Exit Sub
                End If
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        If flag = False Then
            MsgBox("Gốc tuyến chưa được chọn, Hãy chỉ gốc tuyến.", MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If
        flag = False
        hLayer = frmDrawing.Draw.GetFirstLayer

        ' A stake line counts as on the route if its midpoint sits on a vertex, or if its bearing
        ' from a vertex equals that segment's bearing within 1e-7. Only direction is compared
        ' here, not distance along the segment.
        Do While hLayer <> 0
            If frmDrawing.Draw.LayerGetName(hLayer) = (cboTuyen.Text & "_COC") Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                Do While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plLine Then
                        x1 = frmDrawing.Draw.LineGetX1(hEnt)
                        y1 = frmDrawing.Draw.LineGetY1(hEnt)
                        x2 = frmDrawing.Draw.LineGetX2(hEnt)
                        y2 = frmDrawing.Draw.LineGetY2(hEnt)
                        y3 = (y1 + y2) / 2
                        x3 = (x1 + x2) / 2
                        For i = 0 To nVer - 2
                            y1 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
                            x1 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
                            y2 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
                            x2 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)
                            If Math.Abs(y1 - y3) < 1.0E-07 And Math.Abs(x1 - x3) < 1.0E-07 Then
                                flag = True
                                delayer = hLayer
                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                ' One matching line is enough. The jump leaves the rest of this
                                ' layer unscanned, and delayer keeps the layer handle that the
                                ' matching pass below reads.
                                GoTo Tieptuc
                            End If
                            X = y3 - y1
                            Y = x3 - x1
                            alfa1 = alfa(X, Y)
                            X = y2 - y1
                            Y = x2 - x1
                            alfa2 = alfa(X, Y)
                            If Math.Abs(alfa1 - alfa2) < 1.0E-07 Then
                                flag = True
                                delayer = hLayer
                                hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                GoTo Tieptuc
                            End If
                        Next
                    End If
                    hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                Loop
            End If
Tieptuc:
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        Loop
        If flag = False Then
            MsgBox("Chưa có cọc trên tuyến, Hãy phát sinh cọc trên tuyến.", MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If
        Application.DoEvents()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = nVer
        Application.DoEvents()

        ' nCC is filled from index 1 up to jj, leaving slot 0 unused. Only line entities are
        ' stored, so jj can be smaller than the layer's entity count.
        ReDim nCC(frmDrawing.Draw.LayerCountEntities(delayer))
        hEnt = frmDrawing.Draw.LayerGetFirstEntity(delayer)
        jj = 0
        Do While hEnt <> 0
            If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plLine Then
                jj = jj + 1
                nCC(jj) = hEnt
            End If
            hEnt = frmDrawing.Draw.LayerGetNextEntity(delayer, hEnt)
        Loop
        Ld = 0
        nCoc = 0
        ReDim Coc(0)
        ' Ld holds the chainage of vertex i, meaning the summed lengths of the segments before it.
        ' Each stake is measured from the start vertex of the segment it falls on.
        For i = 0 To nVer - 2
            ProgressBar1.Value = i

            y1 = frmDrawing.Draw.PlineGetY(EntPolyline, i)
            x1 = frmDrawing.Draw.PlineGetX(EntPolyline, i)
            y2 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1)
            x2 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1)

            X = y2 - y1
            Y = x2 - x1
            alfa1 = alfa(X, Y)
            Sd = Math.Sqrt(X * X + Y * Y)

            For j = 1 To jj
                If nCC(j) > 0 Then

                    y3 = (frmDrawing.Draw.LineGetY1(nCC(j)) + frmDrawing.Draw.LineGetY2(nCC(j))) / 2
                    x3 = (frmDrawing.Draw.LineGetX1(nCC(j)) + frmDrawing.Draw.LineGetX2(nCC(j))) / 2

                    X = y3 - y1
                    Y = x3 - x1
                    Sc = X * X + Y * Y
                    ' A squared distance under 1e-9 (about 3.2e-5 units of distance) means the
                    ' stake sits on vertex i. This is recorded only at the route start. A stake on
                    ' a later vertex is instead caught in the previous segment by the Sc = Sd
                    ' test.
                    If Sc < 0.000000001 Then
                        If i = 0 Then
                            ReDim Preserve Coc(UBound(Coc) + 1)
                            nCoc = nCoc + 1
                            Coc(nCoc).hEnt = nCC(j)
                            Coc(nCoc).Scdon = Ld
                            Coc(nCoc).Rad = Pi
                            Coc(nCoc).Name = "Km0+00"
                            ' The value -10000 marks the line as used, so the nCC(j) > 0 test
                            ' keeps it from being matched again by a later segment.
                            nCC(j) = -10000
                        End If
                    Else
                        alfa2 = alfa(X, Y)
                        Sc = Math.Sqrt(Sc)
                        ' The stake midpoint lies on the ray from vertex i along the segment
                        ' bearing. Its distance Sc then decides whether it is inside the segment,
                        ' at its end, or beyond it.
                        If Math.Abs(alfa1 - alfa2) < 0.0000001 Then
                            If Math.Abs(Sc - Sd) < 0.0000001 Then
                                ' At an inner vertex, Rad becomes the angle from the back bearing
                                ' of this segment to the bearing of the next one, kept in 0 to 2π.
                                ' For a straight run: back bearing = alfa1 + π, next bearing =
                                ' alfa1, difference = -π, wrapped to π. That matches the π stored
                                ' for ordinary stakes.
                                If i < nVer - 2 Then
                                    deltaAlfa = alfa1 + Pi
                                    If deltaAlfa > 6.28318530717958 Then deltaAlfa = deltaAlfa - 6.28318530717958
                                    y4 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 2)
                                    x4 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 2)

                                    X = y4 - y2
                                    Y = x4 - x2
                                    alfa2 = alfa(X, Y)
                                    alfa2 = alfa2 - deltaAlfa
                                    If alfa2 < 0 Then alfa2 = 6.28318530717958 + alfa2

                                    ReDim Preserve Coc(UBound(Coc) + 1)
                                    nCoc = nCoc + 1
                                    Coc(nCoc).hEnt = nCC(j)
                                    Coc(nCoc).Scdon = Ld + Sc
                                    Coc(nCoc).Rad = alfa2
                                    ' Vertex stakes are named "D" with the number of the vertex
                                    ' they sit on, counting the route start as 0.
                                    Coc(nCoc).Name = "D" & CStr(i + 1)
                                    nCC(j) = -10000
                                Else
                                    ReDim Preserve Coc(UBound(Coc) + 1)
                                    nCoc = nCoc + 1
                                    Coc(nCoc).hEnt = nCC(j)
                                    Coc(nCoc).Scdon = Ld + Sc
                                    Coc(nCoc).Rad = Pi
                                    ' The name is the kilometre count plus the metres within that
                                    ' kilometre. For Scdon = 1234.5: Fix gives 1234, integer
                                    ' division by 1000 gives 1, and (1.2345 - 1) * 1000 = 234.5,
                                    ' formatted with txtDCX_TD, giving "Km1+" then 234.5.
                                    Coc(nCoc).Name = "Km" & CStr(CLng(Fix(Coc(nCoc).Scdon)) \ 1000) & "+" & Format(((Coc(nCoc).Scdon / 1000) - Fix((Coc(nCoc).Scdon / 1000))) * 1000, txtDCX_TD.Text)
                                    nCC(j) = -10000
                                End If
                            ElseIf Sc < Sd Then
                                ReDim Preserve Coc(UBound(Coc) + 1)
                                nCoc = nCoc + 1
                                Coc(nCoc).hEnt = nCC(j)
                                Coc(nCoc).Scdon = Ld + Sc
                                Coc(nCoc).Rad = Pi
                                Coc(nCoc).Name = "Km" & CStr(CLng(Fix(Coc(nCoc).Scdon)) \ 1000) & "+" & Format(((Coc(nCoc).Scdon / 1000) - Fix((Coc(nCoc).Scdon / 1000))) * 1000, txtDCX_TD.Text)
                                nCC(j) = -10000
                            End If
                        End If
                    End If
                End If
            Next
            ' Ld advances after every stake on this segment has been measured, because each stake
            ' was measured from vertex i.
            Ld = Ld + Sd
        Next
        ReDim nCC(0)
        ProgressBar1.Visible = False
        ' Selection sort into ascending distance along the route. hEnt, Scdon, Rad and Name
        ' are exchanged together.
        For i = 1 To nCoc - 1
            kTDC = i
            For j = i + 1 To nCoc
                If Coc(j).Scdon < Coc(kTDC).Scdon Then kTDC = j
            Next
            hCC = Coc(kTDC).hEnt
            Sd = Coc(kTDC).Scdon
            alfa1 = Coc(kTDC).Rad
            sTen = Coc(kTDC).Name
            Coc(kTDC).hEnt = Coc(i).hEnt
            Coc(kTDC).Scdon = Coc(i).Scdon
            Coc(kTDC).Rad = Coc(i).Rad
            Coc(kTDC).Name = Coc(i).Name
            Coc(i).hEnt = hCC
            Coc(i).Scdon = Sd
            Coc(i).Rad = alfa1
            Coc(i).Name = sTen
        Next
        'Str
        hf = 0
        ' The text style named "VnArial" is reused if present, otherwise it is added. It is made
        ' current before any label is drawn.
        kTD = (frmDrawing.Draw.GetFirstTStyle)
        Do While (kTD <> 0)
            If (frmDrawing.Draw.TStyleGetName(kTD) = "VnArial") Then
                hf = kTD
                Exit Do
            End If
            kTD = (frmDrawing.Draw.GetNextTStyle(kTD))
        Loop
        If hf = 0 Then hf = (frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf"))
        frmDrawing.Draw.SetCurTStyle(hf)
        'End Str
        DeleteLayer(cboTuyen.Text & "_TENCOC")
        frmDrawing.Draw.AddLayer(cboTuyen.Text & "_TENCOC", 3, 1, 1)
        hText = Val(txtHText.Text)
        Sc = Val(txtOffset.Text)
        ' The stake with sorted index i is labelled with cell 0 of BangTD row i - 1, so the table
        ' rows must follow the same ascending-chainage order.
        For i = 1 To nCoc
            y1 = frmDrawing.Draw.LineGetY1(Coc(i).hEnt)
            y2 = frmDrawing.Draw.LineGetY2(Coc(i).hEnt)
            x1 = frmDrawing.Draw.LineGetX1(Coc(i).hEnt)
            x2 = frmDrawing.Draw.LineGetX2(Coc(i).hEnt)
            ' Labels hang off the midpoint of each stake line. alfa1 is the bearing from its first
            ' end to its second, and alfa2 points the opposite way.
            y3 = (y1 + y2) / 2
            x3 = (x1 + x2) / 2
            y4 = y2 - y1
            x4 = x2 - x1
            alfa1 = alfa(y4, x4)
            alfa2 = alfa1 + Pi
            If alfa2 > 6.28318530717958 Then alfa2 = alfa2 - 6.28318530717958
            ' With OptSole, odd-numbered stakes are labelled on the alfa2 side and even ones on
            ' the alfa1 side. With OptMotben, every label goes on the alfa1 side when OptBenphai
            ' is checked and on the alfa2 side otherwise.
            If OptSole.Checked = True Then
                If i Mod 2 <> 0 Then
                    ' Positions use x = d·sin(a), y = d·cos(a), so a is measured from +Y toward
                    ' +X. π/2 - a turns this into an angle from +X, and 3π/2 is then added, each
                    ' step wrapped into 0 to 2π. For a = 3π/2: π/2 - 3π/2 = -π, which wraps to π,
                    ' and π + 3π/2 = 5π/2, which wraps to π/2.
                    deltaAlfa = 1.570796326794895 - alfa2
                    If deltaAlfa < 0 Then deltaAlfa = deltaAlfa + 6.28318530717958

                    deltaAlfa = deltaAlfa + 4.712388980384685
                    If deltaAlfa > 6.28318530717958 Then deltaAlfa = deltaAlfa - 6.28318530717958

                    ' The text is anchored at offset + 2·hText from the midpoint. A leader line
                    ' runs from the offset distance out to that same point.
                    hEnt = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, x3 + (Sc + 2 * hText) * Math.Sin(alfa2), y3 + (Sc + 2 * hText) * Math.Cos(alfa2), 0, 1, hText, 1, deltaAlfa, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))
                    hEnt = frmDrawing.Draw.AddLine(x3 + Sc * Math.Sin(alfa2), y3 + Sc * Math.Cos(alfa2), 0, x3 + (Sc + 2 * hText) * Math.Sin(alfa2), y3 + (Sc + 2 * hText) * Math.Cos(alfa2), 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))
                Else
                    ' The alfa1 side adds π/2 instead of 3π/2, so its text turns a half turn from
                    ' the alfa2 side. It also passes 7 instead of 1 in the same AddText2 argument.
                    deltaAlfa = 1.570796326794895 - alfa1
                    If deltaAlfa < 0 Then deltaAlfa = deltaAlfa + 6.28318530717958

                    deltaAlfa = deltaAlfa + 1.570796326794895
                    If deltaAlfa > 6.28318530717958 Then deltaAlfa = deltaAlfa - 6.28318530717958
                    hEnt = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, x3 + (Sc + 2 * hText) * Math.Sin(alfa1), y3 + (Sc + 2 * hText) * Math.Cos(alfa1), 0, 7, hText, 1, deltaAlfa, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))

                    hEnt = frmDrawing.Draw.AddLine(x3 + Sc * Math.Sin(alfa1), y3 + Sc * Math.Cos(alfa1), 0, x3 + (Sc + 2 * hText) * Math.Sin(alfa1), y3 + (Sc + 2 * hText) * Math.Cos(alfa1), 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))
                End If
            ElseIf OptMotben.Checked = True Then
                If OptBenphai.Checked = True Then
                    deltaAlfa = 1.570796326794895 - alfa1
                    If deltaAlfa < 0 Then deltaAlfa = deltaAlfa + 6.28318530717958

                    deltaAlfa = deltaAlfa + 1.570796326794895
                    If deltaAlfa > 6.28318530717958 Then deltaAlfa = deltaAlfa - 6.28318530717958
                    hEnt = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, x3 + (Sc + 2 * hText) * Math.Sin(alfa1), y3 + (Sc + 2 * hText) * Math.Cos(alfa1), 0, 7, hText, 1, deltaAlfa, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))

                    hEnt = frmDrawing.Draw.AddLine(x3 + Sc * Math.Sin(alfa1), y3 + Sc * Math.Cos(alfa1), 0, x3 + (Sc + 2 * hText) * Math.Sin(alfa1), y3 + (Sc + 2 * hText) * Math.Cos(alfa1), 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))
                Else
                    deltaAlfa = 1.570796326794895 - alfa2
                    If deltaAlfa < 0 Then deltaAlfa = deltaAlfa + 6.28318530717958

                    deltaAlfa = deltaAlfa + 4.712388980384685
                    If deltaAlfa > 6.28318530717958 Then deltaAlfa = deltaAlfa - 6.28318530717958

                    hEnt = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, x3 + (Sc + 2 * hText) * Math.Sin(alfa2), y3 + (Sc + 2 * hText) * Math.Cos(alfa2), 0, 1, hText, 1, deltaAlfa, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))
                    hEnt = frmDrawing.Draw.AddLine(x3 + Sc * Math.Sin(alfa2), y3 + Sc * Math.Cos(alfa2), 0, x3 + (Sc + 2 * hText) * Math.Sin(alfa2), y3 + (Sc + 2 * hText) * Math.Cos(alfa2), 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboTuyen.Text & "_TENCOC"))
                End If
            End If
        Next
        ' The drawing is refreshed once, after all labels are added. The form is then minimised.
        frmDrawing.Draw.Update()
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub chkCaodoTD_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCaodoTD.CheckedChanged
        If chkCaodoTD.Checked Then Exit Sub
    End Sub


    'Hiện chênh cao so với cọc gần nhất
    Private Sub chkCaodoTDvoiCoc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCaodoTDvoiCoc.CheckedChanged
        ' h is the stake elevation from column 2 of BangTD. Row i of each elevation grid is paired
        ' with row i of BangTD.
        Dim h As Double
        Dim hc As Double
        If chkCaodoTDvoiCoc.Checked Then
            ' Clearing chkCaodoTD raises its own handler, which changes nothing.
            chkCaodoTD.Checked = False
            BangTNTrai.Columns(1).HeaderCell.Value = "H so với cọc"
            BangTNPhai.Columns(1).HeaderCell.Value = "H so với cọc"
            ' Each filled cell becomes its elevation minus the stake elevation. For example, 13.25
            ' with a stake at 12.5 gives 0.75, formatted with txtDCX_TN.
            For i = 0 To DataHTrai.RowCount - 1
                For j = 0 To DataHTrai.ColumnCount - 1
                    If DataHTrai.Rows(i).Cells(j).Value <> Nothing Then
                        h = Val(BangTD.Rows(i).Cells(2).Value)
                        hc = Val(DataHTrai.Rows(i).Cells(j).Value)
                        DataHTrai.Rows(i).Cells(j).Value = Format(hc - h, txtDCX_TN.Text)
                    End If
                Next
            Next

            For i = 0 To DataHPhai.RowCount - 1
                For j = 0 To DataHPhai.ColumnCount - 1
                    If DataHPhai.Rows(i).Cells(j).Value <> Nothing Then
                        h = Val(BangTD.Rows(i).Cells(2).Value)
                        hc = Val(DataHPhai.Rows(i).Cells(j).Value)
                        DataHPhai.Rows(i).Cells(j).Value = Format(hc - h, txtDCX_TN.Text)
                    End If
                Next
            Next
        Else
            ' Unticking adds the stake elevation back, which reverses the step above. The round
            ' trip keeps only as many decimals as the txtDCX_TN pattern shows.
            BangTNTrai.Columns(1).HeaderCell.Value = "  Cao độ TN"
            BangTNPhai.Columns(1).HeaderCell.Value = "  Cao độ TN"
            For i = 0 To DataHTrai.RowCount - 1
                For j = 0 To DataHTrai.ColumnCount - 1
                    If DataHTrai.Rows(i).Cells(j).Value <> Nothing Then
                        h = Val(BangTD.Rows(i).Cells(2).Value)
                        hc = Val(DataHTrai.Rows(i).Cells(j).Value)
                        DataHTrai.Rows(i).Cells(j).Value = Format(hc + h, txtDCX_TN.Text)
                    End If
                Next
            Next

            For i = 0 To DataHPhai.RowCount - 1
                For j = 0 To DataHPhai.ColumnCount - 1
                    If DataHPhai.Rows(i).Cells(j).Value <> Nothing Then
                        h = Val(BangTD.Rows(i).Cells(2).Value)
                        hc = Val(DataHPhai.Rows(i).Cells(j).Value)
                        DataHPhai.Rows(i).Cells(j).Value = Format(hc + h, txtDCX_TN.Text)
                    End If
                Next
            Next
        End If
        ' After the grids are rewritten, the ListBoxTD selection handler is run again with the
        ' same sender and arguments.
        ListBoxTD_SelectedIndexChanged(eventSender, eventArgs)
    End Sub

End Class
