' Plots the points of the BangXYH grid into the drawing held by frmDrawing. It loads each grid row
' into the shared diem array and draws a symbol on layer CHUGIAI chosen by the row's code. It then
' adds optional name, code and elevation labels, point entities and station links, each on its own
' layer, and finally joins points into polylines by code suffix. Every later pass reads diem as
' filled by the first loop, so that loop must run first; grid row i-1 feeds diem(i). Grid X
' becomes the drawing's vertical coordinate and grid Y its horizontal one throughout.
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

	Private Sub CmdHienThi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHienThi.Click
        ' With On Error Resume Next, any failing step is skipped and the handler carries on with
        ' the next statement, so a bad cell or a missing Block.dwg yields a partial drawing
        ' instead of an error. A failing step can be an empty cell whose Value.ToString throws, or
        ' an index past an array end.
        On Error Resume Next
        'VE BANG DIEM

        ReDim diem(BangXYH.RowCount)
        If frmDrawing.Visible = False Then
            frmDrawing.Show()
        End If
        ' Loads the block definitions from Block.dwg beside the executable; these supply the
        ' symbols that Case Else matches by code.
        frmDrawing.Draw.AddBlockFile(My.Application.Info.DirectoryPath & "\Block.dwg")

        Dim blname() As String
        ' ReDim gives CountBlocks+1 slots, indices 0 to CountBlocks, so the last slot stays empty
        ' after the walk.
        ReDim blname(frmDrawing.Draw.CountBlocks)

        Dim b As Integer
        b = frmDrawing.Draw.GetFirstBlock
        i = 0
        Dim St As Double
        Dim H As Double
        Dim W As Double
        Dim BieuCaott As String
        Dim id As Integer


        Dim n As Integer
        Dim htxt As Integer
        Dim k As Integer
        Dim tt As Integer, so, tram, u, v, l As Integer
        Dim du, a1, hz As Single, dao As Double, dong1, tung As String
        Dim fon As Integer
        ' Block handles are walked until a zero handle comes back, with i counting the names
        ' stored.
        While b <> 0
            blname(i) = frmDrawing.Draw.BlockGetName(b)
            i = i + 1
            b = frmDrawing.Draw.GetNextBlock(b)
        End While
        frmDrawing.WindowState = FormWindowState.Minimized

        Call Soluong()
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' ndiem bounds every per-point pass below, so the bar ends exactly at the last point.
        ProgressBar1.Maximum = ndiem
        ' BieuCaott is a Format pattern used only for the elevation labels of the Docao pass; for
        ' example, a pattern of "0.00" turns 12.5 into "12.50".
        BieuCaott = txtHformat.Text

        ' H is the text and symbol size behind every offset below, not a point's elevation, which
        ' is diem(i).H. W is the width passed to each AddText2 call. Val yields 0 for non-numeric
        ' text, which shrinks every symbol to its centre.
        W = Val(txtWidth.Text)
        H = Val(txtHeight.Text)
        hf = 0
        htxt = 0
        Dim pStyle As Integer
        ' The VnArial style is looked up by name and created only when absent, so repeated clicks
        ' reuse one style. hf is shared beyond this method and becomes the current style for the
        ' symbol labels.
        pStyle = frmDrawing.Draw.GetFirstTStyle
        While pStyle <> 0
            If frmDrawing.Draw.TStyleGetName(pStyle) = "VnArial" Then
                hf = pStyle
                Exit While
            End If
            pStyle = frmDrawing.Draw.GetNextTStyle(pStyle)
        End While
        If hf = 0 Then
            hf = frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf")
        End If
        frmDrawing.Draw.SetCurTStyle(hf)

        ' Symbols and their labels go on layer CHUGIAI. midCG holds this layer's id and is
        ' reassigned to each later layer before that pass tags its entities.
        frmDrawing.Draw.AddLayer("CHUGIAI", 7, 1, 1)
        Dim midCG As Integer
        midCG = GetIdLayer("CHUGIAI")
        Dim counts As Integer
        counts = frmDrawing.Draw.CountBlocks
        ' The names are collected again, this time trimmed, so that they compare equal to the
        ' trimmed point codes in Case Else.
        ReDim blname(counts)
        i = 0
        b = frmDrawing.Draw.GetFirstBlock
        While b <> 0
            blname(i) = Trim(frmDrawing.Draw.BlockGetName(b))
            b = frmDrawing.Draw.GetNextBlock(b)
            i = i + 1
        End While

        For i = 1 To ndiem
            ProgressBar1.Value = i
            diem(i).Ten = Trim(BangXYH.Item(0, i - 1).Value.ToString)
            diem(i).X = Val(BangXYH.Item(1, i - 1).Value)
            diem(i).Y = Val(BangXYH.Item(2, i - 1).Value)
            ' An empty elevation cell leaves H at the 0 set by ReDim.
            If BangXYH.Item(3, i - 1).Value <> Nothing Then
                diem(i).H = Val(BangXYH.Item(3, i - 1).Value)
            End If
            ' The symbol Select sits inside this If, so a row with an empty code cell gets no
            ' symbol.
            If BangXYH.Item(4, i - 1).Value <> Nothing Then
                diem(i).ma = Trim(BangXYH.Item(4, i - 1).Value.ToString)

            Select Case diem(i).ma
                Case "MTG"
                    frmDrawing.Draw.ClearVertices()
                    ' Draws a triangle whose apex is 0.55H above the point and whose base corners
                    ' sit 0.46H to either side at 0.257H below. With H = 2, the apex is 1.1 up and
                    ' the base runs from 0.92 left to 0.92 right at 0.514 down.
                    frmDrawing.Draw.AddVertex2(diem(i).Y, diem(i).X + 0.55 * H, 0#, 0, 1, 1)

                    frmDrawing.Draw.AddVertex2(diem(i).Y - 0.46 * H, diem(i).X - 0.257 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y + 0.46 * H, diem(i).X - 0.257 * H, 0, 0, 1, 1)

                    ' The -1 flag is the one also used for the "+-" run below, while runs that the
                    ' code treats as open pass 0.
                    n = frmDrawing.Draw.AddPolyline(0, -1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)

                    'Ve ma & do cao diem
                    so = VB.Len(diem(i).Ten)
                    If so < VB.Len(Format(diem(i).H, "0.000")) Then
                        so = VB.Len(Format(diem(i).H, "0.00"))
                    End If
                    so = so - 1

                    n = frmDrawing.Draw.AddLine(diem(i).Y + H, diem(i).X, 0, diem(i).Y + H + so * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    ' The name sits above the divider at X+H/4 with alignment 1, and the elevation
                    ' sits below it at X-H/4 with alignment 7. Both are centred on the divider's
                    ' midpoint, and the point's elevation is passed in the slot where AddPoint
                    ' takes z.
                    n = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + H + so * H / 2, diem(i).X + H / 4, diem(i).H, 1, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + H + so * H / 2, diem(i).X - H / 4, diem(i).H, 7, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                ' Draws a square of side 0.8H centred on the point, then four ticks from 0.4H out
                ' to 0.8H along each axis, followed by the same two-line label; MCS and MOC below
                ' draw identical geometry.
                Case "MDC"
                    'MDC
                    frmDrawing.Draw.ClearVertices()
                    frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * H, diem(i).X - 0.4 * H, 0#, 0, 1, 1)

                    frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * H, diem(i).X - 0.4 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * H, diem(i).X + 0.4 * H, 0, 0, 1, 1)

                    frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * H, diem(i).X + 0.4 * H, 0, 0, 1, 1)
                    n = frmDrawing.Draw.AddPolyline(0, -1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)

                    'Ve ma & do cao diem
                    n = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * H, diem(i).X, 0, diem(i).Y + 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * H, 0, diem(i).Y, diem(i).X + 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * H, diem(i).X, 0, diem(i).Y - 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * H, 0, diem(i).Y, diem(i).X - 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)

                    'Ve ma & do cao diem
                    so = VB.Len(diem(i).Ten)
                    If so < VB.Len(Format(diem(i).H, "0.000")) Then
                        so = VB.Len(Format(diem(i).H, "0.00"))
                    End If
                    so = so - 1

                    n = frmDrawing.Draw.AddLine(diem(i).Y + H, diem(i).X, 0, diem(i).Y + H + so * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + H + so * H / 2, diem(i).X + H / 4, diem(i).H, 1, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + H + so * H / 2, diem(i).X - H / 4, diem(i).H, 7, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                ' Same square, ticks and label as MDC.
                Case "MCS"
                    frmDrawing.Draw.ClearVertices()
                    'MCS
                    frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * H, diem(i).X - 0.4 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * H, diem(i).X - 0.4 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * H, diem(i).X + 0.4 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * H, diem(i).X + 0.4 * H, 0, 0, 1, 1)
                    n = frmDrawing.Draw.AddPolyline(0, -1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    'Ve ma & do cao diem
                    n = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * H, diem(i).X, 0, diem(i).Y + 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * H, 0, diem(i).Y, diem(i).X + 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * H, diem(i).X, 0, diem(i).Y - 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * H, 0, diem(i).Y, diem(i).X - 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)

                    'Ve ma & do cao diem
                    so = VB.Len(diem(i).Ten)
                    If so < VB.Len(Format(diem(i).H, "0.000")) Then
                        so = VB.Len(Format(diem(i).H, "0.00"))
                    End If
                    so = so - 1

                    n = frmDrawing.Draw.AddLine(diem(i).Y + H, diem(i).X, 0, diem(i).Y + H + so * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + H + so * H / 2, diem(i).X + H / 4, diem(i).H, 1, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + H + so * H / 2, diem(i).X - H / 4, diem(i).H, 7, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                ' Same square, ticks and label as MDC.
                Case "MOC"
                    'MOC
                    frmDrawing.Draw.ClearVertices()
                    frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * H, diem(i).X - 0.4 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * H, diem(i).X - 0.4 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y - 0.4 * H, diem(i).X + 0.4 * H, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(diem(i).Y + 0.4 * H, diem(i).X + 0.4 * H, 0, 0, 1, 1)
                    n = frmDrawing.Draw.AddPolyline(0, -1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    'Ve ma & do cao diem
                    n = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * H, diem(i).X, 0, diem(i).Y + 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * H, 0, diem(i).Y, diem(i).X + 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * H, diem(i).X, 0, diem(i).Y - 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * H, 0, diem(i).Y, diem(i).X - 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    'Ve ma & do cao diem
                    so = VB.Len(diem(i).Ten)
                    If so < VB.Len(Format(diem(i).H, "0.000")) Then
                        so = VB.Len(Format(diem(i).H, "0.00"))
                    End If
                    so = so - 1
                    n = frmDrawing.Draw.AddLine(diem(i).Y + H, diem(i).X, 0, diem(i).Y + H + so * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + H + so * H / 2, diem(i).X + H / 4, diem(i).H, 1, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + H + so * H / 2, diem(i).X - H / 4, diem(i).H, 7, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                Case "CP"
                    ' Draws a circle of radius 0.4H, then adds the same four ticks and label
                    ' layout as the square marks.
                    n = frmDrawing.Draw.AddCircle(diem(i).Y, diem(i).X, 0, 0.4 * H)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    'Ve ma & do cao diem
                    n = frmDrawing.Draw.AddLine(diem(i).Y + 0.4 * H, diem(i).X, 0, diem(i).Y + 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X + 0.4 * H, 0, diem(i).Y, diem(i).X + 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y - 0.4 * H, diem(i).X, 0, diem(i).Y - 0.8 * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddLine(diem(i).Y, diem(i).X - 0.4 * H, 0, diem(i).Y, diem(i).X - 0.8 * H, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    'Ve ma & do cao diem
                    so = VB.Len(diem(i).Ten)
                    If so < VB.Len(Format(diem(i).H, "0.000")) Then
                        so = VB.Len(Format(diem(i).H, "0.00"))
                    End If
                    so = so - 1
                    n = frmDrawing.Draw.AddLine(diem(i).Y + H, diem(i).X, 0, diem(i).Y + H + so * H, diem(i).X, 0)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y + H + so * H / 2, diem(i).X + H / 4, diem(i).H, 1, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(Format(diem(i).H, "0.000"), diem(i).Y + H + so * H / 2, diem(i).X - H / 4, diem(i).H, 7, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                Case Else
                    'Neu ten diem trong Block thi ve no
                    For k = 0 To counts
                        If UCase(blname(k)) = UCase(diem(i).ma) Then
                            InsertBlock(blname(k), diem(i).Y, diem(i).X, diem(i).H, H, 0)
                            Exit For
                        End If
                    Next k
            End Select
            End If
        Next i
        htxt = 0
        Dim pStyle1 As Integer
        ' The optional label passes use the style named Chuan. If no such style exists, htxt stays
        ' 0 and is passed on as it is.
        pStyle1 = frmDrawing.Draw.GetFirstTStyle
        While pStyle1 <> 0
            If frmDrawing.Draw.TStyleGetName(pStyle1) = "Chuan" Then
                htxt = pStyle1
                Exit While
            End If
            pStyle1 = frmDrawing.Draw.GetNextTStyle(pStyle1)
        End While
        frmDrawing.Draw.SetCurTStyle(htxt)

        'Ve ten diem
        If ChkTendiem.Checked = True Then
            ' The nine position entries map, in the order listed, to AddText2 alignment codes 0 to
            ' 8. Text matching none of them leaves k at whatever it last held, such as an index
            ' left over from the block search.
            Select Case CboTendiem.Text
                Case "Dưới+Trái"
                    k = 0
                Case "Dưới+Giữa"
                    k = 1
                Case "Dưới+Phải"
                    k = 2
                Case "Giữa+Trái"
                    k = 3
                Case "Giữa+Giữa"
                    k = 4
                Case "Giữa+Phải"
                    k = 5
                Case "Trên+Trái"
                    k = 6
                Case "Trên+Giữa"
                    k = 7
                Case "Trên+Phải"
                    k = 8
            End Select
            'Tạo Layer mới
            frmDrawing.Draw.AddLayer("Tendiem", 7, 1, 1)
            midCG = GetIdLayer("Tendiem")

            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            ' DoEvents lets the form repaint the progress bar before the loop starts.
            Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ' Each name is anchored on the point itself, and alignment k decides which side of
                ' the point the text falls on.
                n = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y, diem(i).X, diem(i).H, k, H, (W), 0, 1)
                frmDrawing.Draw.EntityPutLayerID(n, midCG)
            Next i
        End If

        ' Lua chon Ma diem
        If ChkMadiem.Checked = True Then
            ' Same position-to-alignment mapping as for the names, and the same carry-over of k on
            ' unmatched text.
            Select Case cboMadiem.Text
                Case "Dưới+Trái"
                    k = 0
                Case "Dưới+Giữa"
                    k = 1
                Case "Dưới+Phải"
                    k = 2
                Case "Giữa+Trái"
                    k = 3
                Case "Giữa+Giữa"
                    k = 4
                Case "Giữa+Phải"
                    k = 5
                Case "Trên+Trái"
                    k = 6
                Case "Trên+Giữa"
                    k = 7
                Case "Trên+Phải"
                    k = 8
            End Select
            'Tạo Layer mới
            frmDrawing.Draw.AddLayer("Madiem", 5, 1, 1)
            midCG = GetIdLayer("Madiem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ' The code text is anchored on the point in the same way as the names.
                n = frmDrawing.Draw.AddText2(diem(i).ma, diem(i).Y, diem(i).X, diem(i).H, k, H, (W), 0, 1)
                frmDrawing.Draw.EntityPutLayerID(n, midCG)
            Next i
        End If

        'Ve so do cao
        If ChkDocao.Checked = True Then
            ' Besides the nine positions, two extra entries select codes 9 and 10, which get
            ' special layouts below.
            Select Case cboDocao.Text
                Case "Dưới+Trái"
                    k = 0
                Case "Dưới+Giữa"
                    k = 1
                Case "Dưới+Phải"
                    k = 2
                Case "Giữa+Trái"
                    k = 3
                Case "Giữa+Giữa"
                    k = 4
                Case "Giữa+Phải"
                    k = 5
                Case "Trên+Trái"
                    k = 6
                Case "Trên+Giữa"
                    k = 7
                Case "Trên+Phải"
                    k = 8
                Case "Dấu chấm"
                    k = 9
                Case "Tách Z"
                    k = 10
            End Select
            'Tạo Layer mới

            frmDrawing.Draw.AddLayer("Docao", 22, 1, 1)
            midCG = GetIdLayer("Docao")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                If k < 9 Then
                    ' Codes 0 to 8 place the formatted elevation with that alignment.
                    n = frmDrawing.Draw.AddText2(Format(diem(i).H, BieuCaott), diem(i).Y, diem(i).X, diem(i).H, k, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                ElseIf k = 9 Then
                    ' Code 9 shifts the centred text so that its decimal point lands on the point.
                    ' The string's centre lies at character (Len+1)/2 and the dot at character tt,
                    ' so the shift is their difference times H, taking H per character. For
                    ' "12.345", tt = 3 and the shift is (7/2 - 3) * H = 0.5H to the right. Without
                    ' a dot, tt is 0 and the whole half-length is added.
                    dong = Trim(Format(diem(i).H, BieuCaott))
                    tt = InStr(dong, ".", CompareMethod.Text)
                    dao = (Len(dong) + 1) / 2 - tt
                    dao = dao * H
                    n = frmDrawing.Draw.AddText2(dong, diem(i).Y + dao, diem(i).X - 0.05, diem(i).H, 1, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                Else
                    ' Code 10 splits the label in two. The whole part from Fix, which truncates
                    ' toward zero, goes bottom-right of the point with code 2. The digits after
                    ' the dot go middle-left with code 3, at 0.8 of the height. A label formatted
                    ' as "12.345" becomes "12" and "345". Without a dot, tt is 0 and Mid returns
                    ' the whole string.
                    dong = Trim(Format(diem(i).H, BieuCaott))
                    tt = InStr(dong, ".", CompareMethod.Text)
                    dong1 = Mid(dong, tt + 1, Len(dong))
                    n = frmDrawing.Draw.AddText2(Fix(diem(i).H), diem(i).Y, diem(i).X, diem(i).H, 2, H, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                    n = frmDrawing.Draw.AddText2(dong1, diem(i).Y, diem(i).X, diem(i).H, 3, H * 0.8, (W), 0, 1)
                    frmDrawing.Draw.EntityPutLayerID(n, midCG)
                End If

            Next i
        End If
        've diem
        If ChkDiem.Checked = True Then
            frmDrawing.Draw.AddLayer("diem", 2, 1, 1)
            midCG = GetIdLayer("diem")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ndiem
            Application.DoEvents()
            For i = 1 To ndiem
                ProgressBar1.Value = i
                ' Point entities carry the elevation as z, unlike the symbols and polylines, which
                ' are drawn at z 0.
                n = frmDrawing.Draw.AddPoint(diem(i).Y, diem(i).X, diem(i).H)
                frmDrawing.Draw.EntityPutLayerID(n, midCG)
            Next i
        End If
        'Ve noi tram may
        If chkNoiTramMay.Checked = True Then
            frmDrawing.Draw.AddLayer("Trammay", 10, 1, 1)
            midCG = GetIdLayer("Trammay")
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = ntram
            Application.DoEvents()
            ' Stations are taken in pairs (1,2), (3,4) and so on, and each pair is joined by one
            ' line.
            For i = 1 To ntram Step 2
                ProgressBar1.Value = i
                n = frmDrawing.Draw.AddLine(diemtram(i).Y, diemtram(i).X, 0, diemtram(i + 1).Y, diemtram(i + 1).X, 0)
                frmDrawing.Draw.EntityPutLayerID(n, midCG)
            Next i
        End If
        'Ve noi tu dong
        frmDrawing.Draw.AddLayer("Noitudong", 4, 1, 1)
        midCG = GetIdLayer("Noitudong")
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = ndiem
        Application.DoEvents()
        For i = 1 To ndiem
            ProgressBar1.Value = i
            If gRight(diem(i).ma, 1) = "+" Then
                ' ClearVertices discards vertices left over from the symbols or an earlier run, so
                ' the run starts from this point alone.
                frmDrawing.Draw.ClearVertices()
                frmDrawing.Draw.AddVertex2(diem(i).Y, diem(i).X, 0, 0, 1, 1)
                tung = gLeft(diem(i).ma, Len(diem(i).ma) - 1)
                ' Only later points are scanned, so a start code on the last point emits nothing.
                For j = i + 1 To ndiem

                    If diem(j).ma = tung Then
                        frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0, 0, 1, 1)
                    End If
                    If diem(j).ma = tung & "-" Then
                        frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0, 0, 1, 1)
                        n = frmDrawing.Draw.AddPolyline(0, 0)
                        frmDrawing.Draw.EntityPutLayerID(n, midCG)
                        Exit For
                    End If
                    If diem(j).ma = tung & "+-" Then
                        frmDrawing.Draw.AddVertex2(diem(j).Y, diem(j).X, 0, 0, 1, 1)
                        n = frmDrawing.Draw.AddPolyline(0, -1)
                        frmDrawing.Draw.EntityPutLayerID(n, midCG)
                        Exit For
                    End If
                    ' At the last point, or at another start code with the same base, the vertices
                    ' gathered so far are emitted as an open polyline. At the start code the j
                    ' loop stops.
                    If j = ndiem Or diem(j).ma = tung & "+" Then
                        n = frmDrawing.Draw.AddPolyline(0, 0)
                        frmDrawing.Draw.EntityPutLayerID(n, midCG)
                        Exit For
                    End If
                Next j
            End If

        Next i
        ' After all passes, the drawing window is brought forward and this form minimized. Update
        ' is called before the closing Execute(102).
        ProgressBar1.Visible = False
        frmDrawing.WindowState = FormWindowState.Maximized
        Me.WindowState = FormWindowState.Minimized
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
    End Sub

End Class
