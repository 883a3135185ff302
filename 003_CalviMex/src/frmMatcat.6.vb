' Keeps eight side grids (S, H, Ma and MT for the left and right sides) aligned row for row with
' the station grid BangTD, where each row's columns hold that station's successive cross-section
' points. Leaving the left or right editor grid copies its rows, transposed, into the row picked
' in ListBoxTD. Two option buttons convert distances in place between individual spacings and
' running totals. The rest manages the route polyline found by the layer name in cboPlineName: it
' checks whether a route or origin already exists, hands control to the drawing through the shared
' LENH value, and ChonGocTuyen reorients the polyline so the origin point is its first vertex.
' hLayer, hEnt, LENH and EntPolyline are shared fields that these handlers overwrite.
Partial Class frmMatcat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mirrors additions to BangTD: for each added row, one blank row goes into all eight grids at
    ''' the same index. Inserting repeatedly at e.RowIndex pushes the earlier blanks down, so the
    ''' block still lands at the right place; any insert failure is skipped silently.
    ''' </summary>
    Private Sub BangTD_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles BangTD.RowsAdded
        On Error Resume Next
        For k As Integer = 1 To e.RowCount
        DataSTrai.Rows.Insert(e.RowIndex, "")
        DataHTrai.Rows.Insert(e.RowIndex, "")
        DataMaTrai.Rows.Insert(e.RowIndex, "")
        DataMTTrai.Rows.Insert(e.RowIndex, "")
        DataSPhai.Rows.Insert(e.RowIndex, "")
        DataHPhai.Rows.Insert(e.RowIndex, "")
        DataMaPhai.Rows.Insert(e.RowIndex, "")
        DataMTPhai.Rows.Insert(e.RowIndex, "")
        Next
    End Sub

    Private Sub BangTD_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles BangTD.RowsRemoved
        ' Rows are removed at the same index in all eight grids to keep them aligned with BangTD.
        ' Mono's grid also removes its rows while the closing form is disposed: nothing to align then.
        If Me.Disposing Then Exit Sub
        ' Removing at the same index e.RowCount times works because each removal shifts the later
        ' rows up. There is no On Error here, so a grid shorter than BangTD raises an exception.
        For k As Integer = 1 To e.RowCount
        DataSTrai.Rows.RemoveAt(e.RowIndex)
        DataHTrai.Rows.RemoveAt(e.RowIndex)
        DataMaTrai.Rows.RemoveAt(e.RowIndex)
        DataMTTrai.Rows.RemoveAt(e.RowIndex)
        DataSPhai.Rows.RemoveAt(e.RowIndex)
        DataHPhai.Rows.RemoveAt(e.RowIndex)
        DataMaPhai.Rows.RemoveAt(e.RowIndex)
        DataMTPhai.Rows.RemoveAt(e.RowIndex)
        Next
    End Sub

    ''' <summary>
    ''' Writes the left editor back into the selected station's row: editor row i (columns 0 to 3)
    ''' becomes column i of DataSTrai, DataHTrai, DataMaTrai and DataMTTrai.
    ''' </summary>
    Private Sub BangTNTrai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BangTNTrai.Leave
        On Error Resume Next
        ' Widens the storage grids only when they have fewer columns than the editor has rows. For
        ' example, 3 columns and 5 editor rows give 6 columns; if the counts are equal, the
        ' existing columns already fit.
        If DataSTrai.ColumnCount < BangTNTrai.RowCount Then
            DataSTrai.ColumnCount = BangTNTrai.RowCount + 1
            DataHTrai.ColumnCount = BangTNTrai.RowCount + 1
            DataMaTrai.ColumnCount = BangTNTrai.RowCount + 1
            DataMTTrai.ColumnCount = BangTNTrai.RowCount + 1
        End If
        If ListBoxTD.SelectedIndex < 0 Then
            MsgBox("Chưa chọn cọc tim vẽ trắc ngang", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If
        ' Clears the whole row first, so a profile shorter than the last one saved leaves no stale
        ' points in the trailing columns.
        For i = 0 To DataSTrai.ColumnCount - 1
            DataSTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
            DataHTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
            DataMaTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
            DataMTTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
        Next
        For i = 0 To BangTNTrai.RowCount - 1
            DataSTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNTrai.Rows(i).Cells(0).Value
            DataHTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNTrai.Rows(i).Cells(1).Value
            DataMaTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNTrai.Rows(i).Cells(2).Value
            DataMTTrai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNTrai.Rows(i).Cells(3).Value
        Next
        ' Returns the editor's current cell to its first cell; if the editor has no rows, the
        ' failure is skipped under On Error.
        BangTNTrai.CurrentCell = BangTNTrai.Rows(0).Cells(0)
    End Sub

    ''' <summary>
    ''' Same transposed write-back as the left side, for the right editor into the four Phai grids.
    ''' </summary>
    Private Sub BangTNPhai_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles BangTNPhai.Leave
        On Error Resume Next
        If DataSPhai.ColumnCount < BangTNPhai.RowCount Then
            DataSPhai.ColumnCount = BangTNPhai.RowCount + 1
            DataHPhai.ColumnCount = BangTNPhai.RowCount + 1
            DataMaPhai.ColumnCount = BangTNPhai.RowCount + 1
            DataMTPhai.ColumnCount = BangTNPhai.RowCount + 1
        End If
        If ListBoxTD.SelectedIndex < 0 Then
            MsgBox("Chưa chọn cọc tim vẽ trắc ngang")
            Exit Sub
        End If

        For i = 0 To DataSPhai.ColumnCount - 1
            DataSPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
            DataHPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
            DataMaPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
            DataMTPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = Nothing
        Next
        For i = 0 To BangTNPhai.RowCount - 1
            DataSPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNPhai.Rows(i).Cells(0).Value
            DataHPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNPhai.Rows(i).Cells(1).Value
            DataMaPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNPhai.Rows(i).Cells(2).Value
            DataMTPhai.Rows(ListBoxTD.SelectedIndex).Cells(i).Value = BangTNPhai.Rows(i).Cells(3).Value

        Next
        BangTNPhai.CurrentCell = BangTNPhai.Rows(0).Cells(0)
    End Sub

    Private Sub chkCaodoTK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCaodoTK.CheckedChanged

    End Sub

    ''' <summary>
    ''' Runs both when the option becomes checked and when it is cleared, so the Else branch
    ''' converts back to individual spacings. Values are written with txtDCX_TD.Text as the format
    ''' string.
    ''' </summary>
    Private Sub OptTD_KCdon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptTD_KCdon.CheckedChanged
        Dim a, b As Double
        If OptTD_KCdon.Checked = True Then
            BangTD.Columns(1).HeaderCell.Value = " Cộng dồn"
            ' Goes forward so each row adds the previous row's already-accumulated value. Spacings
            ' 10, 20, 15 become 10, 30, 45.
            For i = 1 To BangTD.RowCount - 1
                ' A Nothing cell compares equal to vbNullString here, so empty and unset cells are
                ' both skipped. An empty row breaks the chain: the row after it keeps its own
                ' value and accumulation restarts from there.
                If BangTD.Rows(i).Cells(1).Value <> vbNullString And BangTD.Rows(i - 1).Cells(1).Value <> vbNullString Then
                    a = Val(BangTD.Rows(i - 1).Cells(1).Value)
                    b = Val(BangTD.Rows(i).Cells(1).Value)
                    ' The value is rounded by Format before the next row reads it, so rounding
                    ' carries into later totals.
                    BangTD.Rows(i).Cells(1).Value = Format(b + a, txtDCX_TD.Text)
                End If
            Next
        Else
            BangTD.Columns(1).HeaderCell.Value = " K.Cách lẻ"
            ' Goes backward so each row subtracts a neighbour that is still cumulative. 45, 30, 10
            ' become 15, 20, 10, and row 0 is never changed. Going forward would subtract values
            ' that were already converted.
            For i = BangTD.RowCount - 1 To 1 Step -1
                If BangTD.Rows(i).Cells(1).Value <> vbNullString And BangTD.Rows(i - 1).Cells(1).Value <> vbNullString Then
                    a = Val(BangTD.Rows(i - 1).Cells(1).Value)
                    b = Val(BangTD.Rows(i).Cells(1).Value)
                    BangTD.Rows(i).Cells(1).Value = Format(b - a, txtDCX_TD.Text)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the same cumulative and spacing conversion to the cross sections, along the columns
    ''' of each station row. Only the S grids change, never H, Ma or MT.
    ''' </summary>
    Private Sub OptTN_KCdon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptTN_KCdon.CheckedChanged
        Dim a, b As Double

        If OptTN_KCdon.Checked = True Then
            BangTNTrai.Columns(0).HeaderCell.Value = " Cộng dồn"
            BangTNPhai.Columns(0).HeaderCell.Value = " Cộng dồn"
            For i = 0 To DataSTrai.RowCount - 1
                For j = 1 To DataSTrai.ColumnCount - 1
                    If DataSTrai.Rows(i).Cells(j).Value <> vbNullString And DataSTrai.Rows(i).Cells(j - 1).Value <> vbNullString Then
                        a = Val(DataSTrai.Rows(i).Cells(j - 1).Value)
                        b = Val(DataSTrai.Rows(i).Cells(j).Value)
                        DataSTrai.Rows(i).Cells(j).Value = Format(b + a, txtDCX_TN.Text)
                    End If
                Next
            Next
            For i = 0 To DataSPhai.RowCount - 1
                For j = 1 To DataSPhai.ColumnCount - 1
                    If DataSPhai.Rows(i).Cells(j).Value <> vbNullString And DataSPhai.Rows(i).Cells(j - 1).Value <> vbNullString Then
                        a = Val(DataSPhai.Rows(i).Cells(j - 1).Value)
                        b = Val(DataSPhai.Rows(i).Cells(j).Value)
                        DataSPhai.Rows(i).Cells(j).Value = Format(b + a, txtDCX_TN.Text)
                    End If
                Next
            Next

        Else
            BangTNTrai.Columns(0).HeaderCell.Value = " K.Cách lẻ"
            BangTNPhai.Columns(0).HeaderCell.Value = " K.Cách lẻ"
            For i = 0 To DataSTrai.RowCount - 1
                ' Columns are walked from last to first for the same reason as the backward pass
                ' over BangTD rows.
                For j = DataSTrai.ColumnCount - 1 To 1 Step -1
                    If DataSTrai.Rows(i).Cells(j).Value <> vbNullString And DataSTrai.Rows(i).Cells(j - 1).Value <> vbNullString Then
                        a = Val(DataSTrai.Rows(i).Cells(j - 1).Value)
                        b = Val(DataSTrai.Rows(i).Cells(j).Value)
                        DataSTrai.Rows(i).Cells(j).Value = Format(b - a, txtDCX_TN.Text)
                    End If
                Next
            Next
            For i = 0 To DataSPhai.RowCount - 1
                For j = DataSPhai.ColumnCount - 1 To 1 Step -1
                    If DataSPhai.Rows(i).Cells(j).Value <> vbNullString And DataSPhai.Rows(i).Cells(j - 1).Value <> vbNullString Then
                        a = Val(DataSPhai.Rows(i).Cells(j - 1).Value)
                        b = Val(DataSPhai.Rows(i).Cells(j).Value)
                        DataSPhai.Rows(i).Cells(j).Value = Format(b - a, txtDCX_TN.Text)
                    End If
                Next
            Next

        End If
        ' Called after both sides are converted, so the selection handler works from the updated
        ' storage grids.
        ListBoxTD_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Finds the first polyline on the layer named in cboPlineName, stores it as mdTopo.EntPolyline
    ''' and shows its length in txtSmax. If no layer or polyline matches, the previous EntPolyline
    ''' and txtSmax stay unchanged.
    ''' </summary>
    Private Sub cboPlineName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPlineName.LostFocus
        Dim bPline As Boolean = False
        hLayer = frmDrawing.Draw.GetFirstLayer
        While hLayer <> Nothing
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        bPline = True
                        mdTopo.EntPolyline = hEnt
                        txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(mdTopo.EntPolyline), txtDCX_TD.Text)
                        Exit Sub
                    End If
                    hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                End While
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        End While
    End Sub

    ''' <summary>
    ''' Refuses to start a new route pick if any layer with this name already holds a polyline. The
    ''' count restarts for each matching layer.
    ''' </summary>
    Private Sub CmdChonPolyline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdChonPolyline.Click
        hLayer = frmDrawing.Draw.GetFirstLayer
        While hLayer <> Nothing
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then
                Dim dem As Integer = 0
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        dem = dem + 1
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                End While
                If dem > 0 Then
                    MsgBox("Có " & dem & " tuyến đã được tạo, chọn tên tuyến khác.", MsgBoxStyle.Exclamation, "Cảnh báo")
                    Exit Sub
                End If
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        End While
        ' Sets the shared LENH value before the drawing command runs. The form is then minimized
        ' so the drawing can be reached.
        LENH = 40
        frmDrawing.Draw.Execute(501)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Needs two conditions before an origin can be picked: a polyline must exist on the named
    ''' layer, and the companion layer named with "_GOC" must not already hold an entity of type
    ''' code 1.
    ''' </summary>
    Private Sub CmdGoctuyen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdGoctuyen.Click
        Dim bPline As Boolean = False
        hLayer = frmDrawing.Draw.GetFirstLayer
        While hLayer <> Nothing
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then  ' Trường hợp đã có tuyến
                Dim dem As Integer = 0
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        dem = dem + 1
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                End While
                ' A matching layer with no polyline stops the handler at once. If no layer matches
                ' at all, bPline stays False and the check after the loop stops it.
                If dem > 0 Then
                    bPline = True
                ElseIf dem = 0 Then
                    MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", MsgBoxStyle.Exclamation, "Cảnh báo")
                    Exit Sub
                End If
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        End While
        If bPline = False Then MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", MsgBoxStyle.Exclamation, "Cảnh báo") : Exit Sub
        hLayer = frmDrawing.Draw.GetFirstLayer
        While hLayer <> Nothing
            If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text & "_GOC" Then
                Dim dem As Integer = 0
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = 1 Then
                        dem = dem + 1
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End If
                End While
                If dem > 0 Then  'Trường hợp gốc tuyến đã được chọn
                    MsgBox("Gốc tuyến đã được chọn, bạn có thể kiểm tra lại.", MsgBoxStyle.Exclamation, "Cảnh báo")
                    Exit Sub
                End If
            End If
            hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
        End While
        ' Once the checks pass, LENH, the drawing's point mode and its snap settings are set, and
        ' the form is minimized for the pick.
        LENH = 41
        frmDrawing.Draw.Execute(911)
        frmDrawing.Draw.Execute(201)
        frmDrawing.Draw.PutPointMode(32)
        frmDrawing.Draw.SnapPutOn(1)
        frmDrawing.Draw.SnapPutMode(2)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Accepts the point only if it lies within 0.0001 on both axes of one end of EntPolyline; any
    ''' other point is erased. Because the start is tested first, a closed polyline keeps its
    ''' direction.
    ''' </summary>
    Public Sub ChonGocTuyen(ByVal hEnt As Integer)
        Dim Ver As Integer
        Dim xl, yl, xd, yd As Double
        ' Ver is the index of the last vertex, for example 3 for a four-vertex polyline.
        Ver = frmDrawing.Draw.PlineGetNumVers(EntPolyline) - 1
        yl = frmDrawing.Draw.PlineGetY(EntPolyline, 0)
        xl = frmDrawing.Draw.PlineGetX(EntPolyline, 0)
        yd = frmDrawing.Draw.PlineGetY(EntPolyline, Ver)
        xd = frmDrawing.Draw.PlineGetX(EntPolyline, Ver)
        Dim xi, yi As Double
        xi = frmDrawing.Draw.PointGetX(hEnt)
        yi = frmDrawing.Draw.PointGetY(hEnt)
        ' The point is at the start: it only moves onto the "_GOC" layer and the polyline is left
        ' as it is.
        If Math.Abs(yl - yi) < 0.0001 And Math.Abs(xl - xi) < 0.0001 Then
            frmDrawing.Draw.AddLayer(cboPlineName.Text & "_GOC", 1, 1, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboPlineName.Text & "_GOC"))
            frmDrawing.Draw.Update()
        ElseIf Math.Abs(yd - yi) < 0.0001 And Math.Abs(xd - xi) < 0.0001 Then
            ' The point is at the end: the vertex list is rebuilt in reverse order (3, 2, 1, 0 for
            ' Ver = 3), so the chosen point becomes the first vertex.
            frmDrawing.Draw.ClearVertices()
            For i = 0 To Ver
                frmDrawing.Draw.AddVertex2(frmDrawing.Draw.PlineGetX(EntPolyline, Ver - i), frmDrawing.Draw.PlineGetY(EntPolyline, Ver - i), frmDrawing.Draw.PlineGetZ(EntPolyline, Ver - i), 0, 1, 1)
            Next
            ' The old polyline is erased and EntPolyline is replaced by the rebuilt one. The new
            ' polyline is put back on the route layer, and its length is shown again.
            frmDrawing.Draw.EntityErase(EntPolyline, 1)
            EntPolyline = frmDrawing.Draw.AddPolyline(0, 0)
            frmDrawing.Draw.AddLayer(cboPlineName.Text, 1, 1, 1)
            frmDrawing.Draw.EntityPutLayerID(EntPolyline, GetIdLayer(cboPlineName.Text))
            txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(mdTopo.EntPolyline), txtDCX_TD.Text)
            frmDrawing.Draw.AddLayer(cboPlineName.Text & "_GOC", 1, 1, 1)
            frmDrawing.Draw.EntityPutLayerID(hEnt, GetIdLayer(cboPlineName.Text & "_GOC"))
            frmDrawing.Draw.Update()
        Else
            ' A point at neither end is removed, and no origin is recorded.
            frmDrawing.Draw.EntityErase(hEnt, 1)
            frmDrawing.Draw.Update()
        End If
    End Sub
End Class
