' Lets the user build routes on the form's third tab by filling grid Bang3 with point names from
' list lstTendiem. Opening that tab calls Soluong and DocTriDo, then fills the list from the first
' nd entries of diem and sizes and labels the grid. Pressing Enter or double-clicking in the list
' writes the selected name into the first empty cell of the grid's current column. Editing the
' last column appends another, so a free column always stays at the right.
Partial Friend Class frmBsdctd
    Inherits System.Windows.Forms.Form
    Structure Point
        Dim Ten As String
        Dim ma As Int16
        Dim H As Double
    End Structure
    Structure TridoChenhcao
        Dim ds As String
        Dim dt As String
        Dim hi As Double
        Dim sn As Double
    End Structure

    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        ' Index 2 is the third tab; other tabs leave the list and grid as they are.
        If SSTab1.SelectedIndex = 2 Then
            lstTendiem.Items.Clear()
            Soluong()
            DocTriDo()
            For i = 0 To nd - 1
                lstTendiem.Items.Add(diem(i).Ten)
            Next
            If nd > 0 Then
                ' Three rows beyond the point count, e.g. nd = 10 gives 13 rows; with nd = 0 the
                ' row count is kept.
                Bang3.RowCount = nd + 3
            End If
            For i = 0 To Bang3.RowCount - 1
                Bang3.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next
            For i = 0 To Bang3.ColumnCount - 1
                Bang3.Columns(i).HeaderText = "Tuyến " & i + 1
            Next i
        End If
    End Sub

    Private Sub lstTendiem_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lstTendiem.KeyPress
        ' Errors such as having no current cell or no selected item are skipped silently.
        On Error Resume Next
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            For i = 0 To Bang3.RowCount - 1
                ' Comparing with Nothing also treats cells holding an empty string as free.
                If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                    Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                    Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                    Exit For
                End If
            Next
            ' Moving to the next name lets repeated Enter presses fill successive cells in list
            ' order.
            If lstTendiem.SelectedIndex < lstTendiem.Items.Count - 1 Then
                lstTendiem.SetSelected(lstTendiem.SelectedIndex + 1, True)
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub lstTendiem_MouseDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lstTendiem.MouseDoubleClick
        On Error Resume Next
        For i = 0 To Bang3.RowCount - 1
            If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                Exit For
            End If
        Next
    End Sub

    Private Sub Bang3_CellValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang3.CellValueChanged
        If eventArgs.ColumnIndex = Bang3.ColumnCount - 1 Then Bang3.ColumnCount = Bang3.ColumnCount + 1
    End Sub

    Private Sub Bang3_ColumnAdded(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Bang3.ColumnAdded
        ' Clicking a header then cannot reorder the names already entered.
        Bang3.Columns(eventArgs.Column.Index).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

End Class
