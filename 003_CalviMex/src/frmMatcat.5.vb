' Draws natural-ground cross sections for each pile (row of BangTD) into the CAD drawing held by
' frmDrawing, and keeps the pile list, the pile grid and the left/right point tables in step on
' this form. VeTracNgang lays the sections out on a grid. For each pile it calls MaxMinTN to fill
' the shared point arrays (Stn, Htn, Ma, Mota, nt, np, Sco) and the min/max values, then draws the
' frame, the elevation axes, the ground polyline and the labels. The event handlers rebuild
' ListBoxTD from BangTD, fill BangTNTrai/BangTNPhai from the Data* grids for the chosen pile, and
' zoom the drawing to the selected pile.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Friend Partial Class frmMatcat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one section per named pile, starting at (X0, Y0). Lengths are in metres times the
    ''' horizontal scale factor tl, and elevations are divided by BD, so the vertical axis is
    ''' exaggerated relative to the horizontal. On Error Resume Next means a failing CAD call or a
    ''' bad text box value does not stop the loop; execution continues with the next statement.
    ''' </summary>
    Public Sub VeTracNgang(ByVal X0 As Double, ByVal Y0 As Double)
        On Error Resume Next
        Dim dCX As String           'Dang chu xuat cao do ke
        Dim h As Double
        Dim hEnt As Integer
        Dim Xk As Double
        Dim YL As Double
        Dim tl As Double
        Dim BD As Double            'Bien dang
        Dim HD As Boolean           ' True: Viec hien thi duong da day co xay ra
        Dim Mctn As Double          'Muc so sanh
        ' Ng and Ngh are both Short, so h * Ng is rounded to a whole number when assigned, and
        ' band heights come out in whole drawing units.
        Dim Ng, Ngh As Short        'Kich thuoc goi trong cac thang
        Dim M, Mh As Integer
        Dim a, c, dy, dx As Double
        Dim n As Integer
        Dim X1, Y1, Y2, Y3, Y4, Y5 As Double

        HD = False
        dCX = txtDCX_TN.Text
        ' Worked example: a horizontal scale of 200 gives tl = 0.2, and a text height of 2.5 then
        ' gives h = 0.5 drawing units.
        tl = Val(txtTN_tlngang.Text) / 1000            'm
        ' Worked example: vertical 100 and horizontal 200 give BD = 0.5, so each metre of
        ' elevation is drawn as 1 / 0.5 = 2 units.
        BD = Val(txtTN_tldung.Text) / Val(txtTN_tlngang.Text)
        h = Val(txtHTextTN.Text) * tl
        Mctn = Val(txtMucSS.Text)
        ' n, dy and dx are converted implicitly from text. n is the number of sections per grid
        ' row; dy and dx are the row and column spacing.
        n = txtnCol.Text
        dy = txtDistRow.Text
        dx = txtDistCol.Text

        hf = 0
        'Kiem tra xem font VnArial da co hay chua
        hEnt = frmDrawing.Draw.GetFirstTStyle
        ' Walks the text styles until one named VnArial is found, so repeated runs reuse the
        ' existing style instead of adding a duplicate.
        Do While hEnt <> 0
            If frmDrawing.Draw.TStyleGetName(hEnt) = "VnArial" Then
                hf = hEnt
                Exit Do
            End If
            hEnt = frmDrawing.Draw.GetNextTStyle(hEnt)
        Loop
        ' Neu chua thi them vao
        If hf = 0 Then
            hf = frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf")
        End If
        'Them file ky hieu
        frmDrawing.Draw.AddBlockFile(My.Application.Info.DirectoryPath & "\Block.dwg")
        frmDrawing.Draw.SetCurTStyle(hf)
        ' The layer is named after the selected route plus _TN. Every entity drawn below is moved
        ' to this layer through its ID M.
        frmDrawing.Draw.AddLayer(cboTuyen.Text & "_TN", 7, 1, 1)
        M = mdCadApi3.GetIdLayer(cboTuyen.Text & "_TN")
        nCoc = 0
        ' Counts piles only up to the first row with an empty name; rows after a gap are not
        ' drawn.
        For i = 1 To BangTD.RowCount
            If BangTD.Rows(i - 1).Cells(0).Value <> Nothing Then
                nCoc += 1
            Else
                Exit For
            End If
        Next i

        ' Xk keeps the left edge of the grid so X0 can return to it when a grid row is full.
        Xk = X0     'X khung
        YL = Y0
        For i = 1 To nCoc

            ' The shared arrays and counters are reset before MaxMinTN fills them for pile i-1, so
            ' no points carry over from the previous pile.
            ReDim Stn(0)                 'Cu ly le tu nhien nho nhat         170102
            ReDim Htn(0)
            ReDim Ma(0)
            ReDim Mota(0)
            nt = 0
            np = 0
            Sco = 0
            MaxMinTN(i - 1)   'Congdon,Stn(),Htn()
            ' Hien thi luoi ro cao do
            If chkMSS.Checked Then
                ' With the checkbox ticked, the datum is set 2 m below the whole-metre part of the
                ' lowest elevation. For example, a minimum of 7.6 gives Mctn = 5.
                Mctn = Fix(CaodoTNmin) - 2
            End If

            'Ve lai khuong
            If CongdonTNmax = 0 Then GoTo Dem
            ' This point is reached only when CongdonTNmax is nonzero; a zero width jumps to Dem
            ' without advancing X0/Y0. X1 is the left edge of the header column, 16 text heights
            ' left of the axis.
            X1 = X0 - 16 * h
            Ng = Len(Format(CaodoTNmax, dCX))
            If Ng < Len(Format(CaodoTNmin, dCX)) Then Ng = Len(Format(CaodoTNmin, dCX))
            ' The elevation band height is the length of the longer formatted min/max elevation
            ' times h, since its labels are written rotated.
            Ng = h * Ng
            Y1 = Y0 - Ng
            ' trong
            Ngh = Len(Format(KcachleTNmin, dCX))
            Ngh = h * Ngh
            Mh = Len(Format(KcachleTNmax, dCX))
            ' The band heights, in order Y1 (odd distance), Y2 (cumulative distance) and Y3
            ' (description, 4h), each depend on the length of the formatted text they will hold.
            Y2 = Y1 - Mh * h
            ' da
            Ngh = Len(Format(CongdonTNmax, dCX))
            Ngh = h * Ngh
            Y3 = Y2 - Ngh
            'So
            Y4 = Y3 - h * 4
            'Cu ly co
            Y5 = Y4 - h * 3
            'Day co
            'Ve duong dat
            hEnt = frmDrawing.Draw.AddLine(X1, Y0, 0, X0 + CongdonTNmax, Y0, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            hEnt = frmDrawing.Draw.AddLine(X1, Y1, 0, X0 + CongdonTNmax, Y1, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            hEnt = frmDrawing.Draw.AddLine(X1, Y2, 0, X0 + CongdonTNmax, Y2, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            hEnt = frmDrawing.Draw.AddLine(X1, Y3, 0, X0 + CongdonTNmax, Y3, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            hEnt = frmDrawing.Draw.AddLine(X1, Y4, 0, X0 + CongdonTNmax, Y4, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            ' The bands span X1 to X0 + CongdonTNmax; this closes the frame on the left.
            hEnt = frmDrawing.Draw.AddLine(X1, Y0, 0, X1, Y4, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            'Ve truc toa do
            ii = Fix(CaodoTNmax) - Mctn
            ' Rounds the axis height down to an even number of metres and adds 2. For example, a
            ' maximum of 13.7 with Mctn 5 gives 8 and then 10.
            ii = ii \ 2 * 2 + 2
            hEnt = frmDrawing.Draw.AddLine(X0, Y4, 0, X0, Y0 + ii / BD, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            hEnt = frmDrawing.Draw.AddLine(X0 - 0.2 / BD, Y0, 0, X0 - 0.2 / BD, Y0 + ii / BD, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            jj = 0
            ' Ticks step by 2 m from the datum while below the maximum + 2. With Mctn 5 and a
            ' maximum of 13.7, jj runs 0, 2, …, 10 and the labels read 5 to 15.
            Do While jj + Mctn < CaodoTNmax + 2
                ' Fills every other 2 m strip (jj = 0, 4, 8, …), which gives a striped scale bar
                ' 0.2/BD wide.
                If jj Mod 4 = 0 Then
                    frmDrawing.Draw.ClearVertices()
                    frmDrawing.Draw.AddVertex2(X0 - 0.2 / BD, Y0 + jj / BD, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(X0 - 0.2 / BD, Y0 + (jj + 2) / BD, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(X0, Y0 + (jj + 2) / BD, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(X0, Y0 + jj / BD, 0, 0, 1, 1)
                    hEnt = frmDrawing.Draw.AddPolygon(7, -1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                End If
                ' The label is placed left of the bar and right-aligned (alignment 2), so it sits
                ' outside the section.
                hEnt = frmDrawing.Draw.AddText2(jj + Mctn, X0 - 0.4 / BD, Y0 + jj / BD, 0, 2, h, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                jj = jj + 2
            Loop
            'Ve truc toa do ben phai
            hEnt = frmDrawing.Draw.AddLine(X0 + CongdonTNmax, Y4, 0, X0 + CongdonTNmax, Y0 + ii / BD, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            ' Mirrors the left axis at the right edge, with labels placed h/2 to the right and
            ' left-aligned.
            hEnt = frmDrawing.Draw.AddLine(X0 - 0.2 / BD + CongdonTNmax, Y0, 0, X0 - 0.2 / BD + CongdonTNmax, Y0 + ii / BD, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            jj = 0
            Do While jj + Mctn < CaodoTNmax + 2
                If jj Mod 4 = 0 Then
                    frmDrawing.Draw.ClearVertices()
                    frmDrawing.Draw.AddVertex2(X0 + CongdonTNmax - 0.2 / BD, Y0 + jj / BD, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(X0 + CongdonTNmax - 0.2 / BD, Y0 + (jj + 2) / BD, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(X0 + CongdonTNmax, Y0 + (jj + 2) / BD, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(X0 + CongdonTNmax, Y0 + jj / BD, 0, 0, 1, 1)
                    hEnt = frmDrawing.Draw.AddPolygon(7, -1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                End If
                hEnt = frmDrawing.Draw.AddText2(jj + Mctn, X0 + CongdonTNmax + h / 2, Y0 + jj / BD, 0, 0, h, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                jj = jj + 2
            Loop
            'Ve co
            hEnt = frmDrawing.Draw.AddLine(X0 + Sco, Y0, 0, X0 + Sco, Y0 + Val(txtDauco.Text) / BD, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)

            'Ve ky hieu coc
            a = X0 + Sco
            ' The pile marker is set from Sco and the pile-top height in txtDauco. Its symbol is
            ' inserted 2*tl below the top of the pile line, and its name text 6*tl above that
            ' insertion point.
            c = Y0 - 2 * tl + Val(txtDauco.Text) / BD
            mdCadApi3.InsertBlock("KHTIM1", a, c, 0, tl, 0)
            hEnt = frmDrawing.Draw.AddText2("Cäc:" & BangTD.Rows(i - 1).Cells(0).Value.ToString, a, c + 6 * tl, 0, 4, h, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 3)
            'Ve mui ten huong ve cua doan
            frmDrawing.Draw.ClearVertices()
            ' Forms two legs from a common corner: 6h horizontal and 9h vertical. The scale texts
            ' are written along them.
            frmDrawing.Draw.AddVertex2(X1 + 6 * h, Y0 + 3 * h, 0, 0, 1, 1)
            frmDrawing.Draw.AddVertex2(X1 + 12 * h, Y0 + 3 * h, 0, 0, 1, 1)
            frmDrawing.Draw.AddVertex2(X1 + 6 * h, Y0 + 12 * h, 0, 0, 1, 1)

            hEnt = frmDrawing.Draw.AddPolyline(0, -1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 130)
            'Viet ti le ben duoi
            hEnt = frmDrawing.Draw.AddText2("1/" & txtTN_tldung.Text, X1 + 5 * h, Y0 + 7 * h, 0, 4, h, 1, 1.570796326794895, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 130)
            ' The vertical scale text is rotated by pi/2 to run along the vertical leg; the
            ' horizontal scale text lies along the horizontal leg.
            hEnt = frmDrawing.Draw.AddText2("1/" & txtTN_tlngang.Text, X1 + 9 * h, Y0 + 2 * h, 0, 4, h, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 130)

            'Viet ten cac truc
            hEnt = frmDrawing.Draw.AddText2(("Cao ®é tù nhiªn (m)"), (X1 + X0) / 2, (Y0 + Y1) / 2, 0, 4, h, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 4)
            ' Each band title is centred between X1 and X0 at the middle height of its band.
            hEnt = frmDrawing.Draw.AddText2(("Cù ly lÎ (m)"), (X1 + X0) / 2, (Y1 + Y2) / 2, 0, 4, h, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 4)
            hEnt = frmDrawing.Draw.AddText2(("Cù ly céng dån (m)"), (X1 + X0) / 2, (Y2 + Y3) / 2, 0, 4, h, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 4)
            hEnt = frmDrawing.Draw.AddText2(("M« t¶"), (X1 + X0) / 2, (Y3 + Y4) / 2, 0, 4, h, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 4)

            Dim X(0) As Double
            Dim Htna(0) As Double
            ' Congdon is rebuilt as a running sum of the Stn increments, so each point's x is X0
            ' plus the cumulative distance.
            Congdon = 0
            'Bat dau ve
            frmDrawing.Draw.ClearVertices()
            ' Points 1 to nt+np+1 are visited in order. Their vertices build up in the vertex list
            ' cleared just above, and AddPolyline uses them after the loop.
            For jj = 1 To nt + np + 1      '-m
                Congdon = Congdon + Stn(jj)
                'm.n
                frmDrawing.Draw.AddVertex2(X0 + Congdon, Y0 + (Htn(jj) - Mctn) / BD, 0, 0, 1, 1)
                ' Only codes 1, 2 and 12 get a symbol at the ground point; any other code draws no
                ' block.
                Select Case Trim(Ma(jj))                   'm.n
                    Case "1"
                        mdCadApi3.InsertBlock("NT", X0 + Congdon, Y0 + (Htn(jj) - Mctn) / BD, 0, tl, 0)

                    Case "2"
                        mdCadApi3.InsertBlock("NP", X0 + Congdon, Y0 + (Htn(jj) - Mctn) / BD, 0, tl, 0)

                    Case "12"
                        mdCadApi3.InsertBlock("TUONGGACH", X0 + Congdon, Y0 + (Htn(jj) - Mctn) / BD, 0, tl, 0)

                End Select
                If Mota(jj) = "1" Then HD = True
                If jj > 1 Then         'Duong doc cho cao do dem day
                    ' Drops a thin grey line from each ground point to the datum line Y0, skipping
                    ' the first point.
                    hEnt = frmDrawing.Draw.AddLine(X0 + Congdon, Y0 + (Htn(jj) - Mctn) / BD, 0, X0 + Congdon, Y0, 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                    frmDrawing.Draw.EntityPutColor(hEnt, 252)
                    frmDrawing.Draw.EntityPutLineweight(hEnt, 10)
                End If
                If jj > 1 Then         'Duong doc cho cu ly le
                    ' Repeats the same x in the odd-distance band, so each distance sits between
                    ' two ticks.
                    hEnt = frmDrawing.Draw.AddLine(X0 + Congdon, Y1, 0, X0 + Congdon, Y2, 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                    frmDrawing.Draw.EntityPutColor(hEnt, 252)
                    frmDrawing.Draw.EntityPutLineweight(hEnt, 10)
                End If
                '060902:1 BG
                If jj = 1 Then   'Cao do Trai
                    ' Rotated elevation texts are shifted right by h for the first point, left by
                    ' h/2 for the last, and right by h/2 otherwise, which keeps the end labels
                    ' inside the frame.
                    hEnt = frmDrawing.Draw.AddText2(Format(Htn(jj), dCX), X0 + h + Congdon, (Y0 + Y1) / 2, 0, 1, h, 1, 1.570796326794895, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                    frmDrawing.Draw.EntityPutColor(hEnt, 10)
                ElseIf jj = nt + np + 1 Then    'Cao do Phai
                    hEnt = frmDrawing.Draw.AddText2(Format(Htn(jj), dCX), X0 - h / 2 + Congdon, (Y0 + Y1) / 2, 0, 1, h, 1, 1.570796326794895, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                    frmDrawing.Draw.EntityPutColor(hEnt, 10)
                Else
                    'Giua
                    hEnt = frmDrawing.Draw.AddText2(Format(Htn(jj), dCX), X0 + h / 2 + Congdon, (Y0 + Y1) / 2, 0, 1, h, 1, 1.570796326794895, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                    frmDrawing.Draw.EntityPutColor(hEnt, 10)
                End If
                'End 060902:1 

                'Ghi cu ly
                If jj > 1 Then
                    'Kich thuoc goi trong cac thang
                    If Len(Format(Stn(jj), dCX)) * h / 1.5 < Stn(jj) Then
                        ' The text lies flat when its length * h / 1.5 fits within the segment.
                        ' For example, with h = 0.5, "3.25" needs 1.33 < 3.25 and lies flat, while
                        ' "1.00" needs 1.33 ≥ 1 and is rotated.
                        hEnt = frmDrawing.Draw.AddText2(Format(Stn(jj), dCX), X0 + Congdon - Stn(jj) / 2, (Y1 + Y2) / 2, 0, 4, h, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                    Else
                        hEnt = frmDrawing.Draw.AddText2(Format(Stn(jj), dCX), X0 + Congdon - Stn(jj) / 2, (Y1 + Y2) / 2, 0, 4, h, 1, 1.570796326794895, 1)
                        frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                    End If
                End If

                'Ghi mo ta va cu ly cong don
                If jj = 1 Then
                    ' Cumulative distances use the same end offsets as the elevations: the first
                    ' is shifted by h, the last by -h/2, and the others are centred and rotated.
                    hEnt = frmDrawing.Draw.AddText2(Format(Congdon, dCX), X0 + h + Congdon, (Y2 + Y3) / 2, 0, 1, h, 1, 1.570796326794895, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                ElseIf jj = nt + np + 1 Then
                    hEnt = frmDrawing.Draw.AddText2(Format(Congdon, dCX), X0 - h / 2 + Congdon, (Y2 + Y3) / 2, 0, 1, h, 1, 1.570796326794895, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                Else
                    hEnt = frmDrawing.Draw.AddText2(Format(Congdon, dCX), X0 + Congdon, (Y2 + Y3) / 2, 0, 4, h, 1, 1.570796326794895, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                End If
                If jj = 1 Then
                    ' Only the last description is rotated; the first is shifted right by h and
                    ' the middle ones are centred flat.
                    hEnt = frmDrawing.Draw.AddText2(Mota(jj), X0 + h + Congdon, (Y3 + Y4) / 2, 0, 4, h, 1, 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                ElseIf jj = nt + np + 1 Then
                    hEnt = frmDrawing.Draw.AddText2(Mota(jj), X0 - h + Congdon, (Y3 + Y4) / 2, 0, 4, h, 1, 1.570796326794895, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                Else
                    hEnt = frmDrawing.Draw.AddText2(Mota(jj), X0 + Congdon, (Y3 + Y4) / 2, 0, 4, h, 1, 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, M)
                End If
            Next jj
            ' Turns the vertices collected in the loop into the ground line, in colour 10.
            hEnt = frmDrawing.Draw.AddPolyline(0, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, M)
            frmDrawing.Draw.EntityPutColor(hEnt, 10)

            ' Advances along the grid. With n = 3, piles 1 and 2 move right by dx, and pile 3
            ' sends the next pile back to Xk, dy lower.
            If i Mod n = 0 Then
                X0 = Xk
                Y0 = Y0 - dy
            Else
                X0 = X0 + dx
            End If
            ' Processes pending UI messages and refreshes the drawing after each section, so
            ' progress shows during long runs.
            Application.DoEvents()
            frmDrawing.Draw.Update()
Dem:
        Next i
    End Sub

    ''' <summary>
    ''' Tab 1 moves to the grid row picked in the list; tab 2 rebuilds the list from the grid. Tab 3
    ''' does nothing.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        On Error Resume Next
        Select Case SSTab1.SelectedIndex
            Case 1
                BangTD.Focus()
                ' List index and grid row index correspond one to one, because tab 2 adds an item
                ' for every grid row it scans.
                If ListBoxTD.SelectedIndex >= 0 Then BangTD.CurrentCell = BangTD.Rows(ListBoxTD.SelectedIndex).Cells(0)
            Case 2
                ListBoxTD.Items.Clear()

                ' Stops before the last grid row, the placeholder row for new entries.
                For i = 0 To BangTD.RowCount - 2
                    If BangTD.Rows(i).Cells(0).Value <> Nothing Then
                        ListBoxTD.Items.Add(BangTD.Rows(i).Cells(0).Value)
                    Else
                        ' Rows with no name get "?" so the indices stay aligned. The warning is
                        ' shown for every unnamed row except the first.
                        If i < BangTD.RowCount - 1 And i > 0 Then
                            MsgBox("Cọc thứ " & i + 1 & " chưa có tên cọc", MsgBoxStyle.Exclamation, "Cảnh báo")
                        End If
                        ListBoxTD.Items.Add("?")
                    End If
                Next i
                ' Selecting the grid's current row in the list also fires
                ' ListBoxTD_SelectedIndexChanged, which loads that pile's point tables.
                ListBoxTD.SelectedIndex = BangTD.CurrentCell.RowIndex
                ListBoxTD.Focus()
            Case 3

        End Select
    End Sub

    ''' <summary>
    ''' Finds the grid rows whose name equals the list text and copies that pile's points into the
    ''' left and right tables. If names are duplicated, the last matching row's data remains.
    ''' </summary>
    Private Sub ListBoxTD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxTD.SelectedIndexChanged
        On Error Resume Next
        ' Hien thi mat ngang trai phai
        For i = 0 To BangTD.RowCount - 1
            If BangTD.Rows(i).Cells(0).Value = ListBoxTD.Text Then
                ' Mat ngang trai
                BangTNTrai.RowCount = DataSTrai.ColumnCount
                For j = 0 To DataSTrai.ColumnCount - 1
                    BangTNTrai.Rows(j).HeaderCell.Value = CStr(j + 1)
                    BangTNTrai.Rows(j).Cells(0).Value = DataSTrai.Rows(i).Cells(j).Value
                    BangTNTrai.Rows(j).Cells(1).Value = DataHTrai.Rows(i).Cells(j).Value
                    BangTNTrai.Rows(j).Cells(2).Value = DataMaTrai.Rows(i).Cells(j).Value
                    BangTNTrai.Rows(j).Cells(3).Value = DataMTTrai.Rows(i).Cells(j).Value
                Next j
                ' Mat ngang phai
                BangTNPhai.RowCount = DataSPhai.ColumnCount
                For j = 0 To DataSPhai.ColumnCount - 1
                    BangTNPhai.Rows(j).HeaderCell.Value = CStr(j + 1)
                    BangTNPhai.Rows(j).Cells(0).Value = DataSPhai.Rows(i).Cells(j).Value
                    BangTNPhai.Rows(j).Cells(1).Value = DataHPhai.Rows(i).Cells(j).Value
                    BangTNPhai.Rows(j).Cells(2).Value = DataMaPhai.Rows(i).Cells(j).Value
                    BangTNPhai.Rows(j).Cells(3).Value = DataMTPhai.Rows(i).Cells(j).Value
                Next j

            End If
        Next i
    End Sub

    ''' <summary>
    ''' Works only after the route polyline exists and the view option is checked. The drawing is
    ''' then centred on the selected pile.
    ''' </summary>
    Private Sub BangTD_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BangTD.SelectionChanged
        On Error Resume Next
        If EntPolyline <> 0 And chkXemcoc.Checked Then
            ' Coc is indexed from 1, so grid row k maps to Coc(k+1). The pile's position is the
            ' midpoint of its line entity.
            Dim X0 As Double = (frmDrawing.Draw.LineGetX1(Coc(BangTD.CurrentRow.Index + 1).hEnt) + frmDrawing.Draw.LineGetX2(Coc(BangTD.CurrentRow.Index + 1).hEnt)) / 2
            Dim Y0 As Double = (frmDrawing.Draw.LineGetY1(Coc(BangTD.CurrentRow.Index + 1).hEnt) + frmDrawing.Draw.LineGetY2(Coc(BangTD.CurrentRow.Index + 1).hEnt)) / 2

            ' Shows a square of half-width TrkZoom.Value around the pile. A larger slider value
            ' zooms out.
            frmDrawing.Draw.ViewRect(X0 - TrkZoom.Value, Y0 - TrkZoom.Value, X0 + TrkZoom.Value, Y0 + TrkZoom.Value)
        End If
    End Sub


End Class
