' Part of the Bang user control, which wraps an inner grid named Grid and re-raises the grid's
' events as its own. Most handlers here pass the grid's event straight through with the control as
' sender. The KeyUp handler carries the real logic: after each Enter it moves the current cell
' sideways or to the next row, appending a row when needed. Depending on AutoTextStyle, it may
' also prefill an empty cell with mnuTentudong.Text and send F2 to open the editor.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Class Bang
    Inherits System.Windows.Forms.UserControl

    Private Sub Grid_HandleDestroyed(sender As Object, e As EventArgs) Handles Grid.HandleDestroyed
        ' Every forwarder passes Me rather than sender, so host handlers receive the Bang control
        ' instead of the inner grid, and the original event args unchanged.
        RaiseEvent GridHandleDestroyed(Me, e)
    End Sub

    Private Sub Grid_ImeModeChanged(sender As Object, e As EventArgs) Handles Grid.ImeModeChanged
        RaiseEvent GridImeModeChanged(Me, e)
    End Sub

    Private Sub Grid_Invalidated(sender As Object, e As System.Windows.Forms.InvalidateEventArgs) Handles Grid.Invalidated
        RaiseEvent GridInvalidated(Me, e)
    End Sub

    Private Sub Grid_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyDown
        RaiseEvent GridKeyDown(Me, e)
    End Sub

    Private Sub Grid_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Grid.KeyPress
        RaiseEvent GridKeyPress(Me, e)
    End Sub

    Private Sub Grid_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Grid.KeyUp
        ' Any runtime error is skipped, and execution resumes at the next statement. An example is
        ' an index of -1 when no cell is current or the current cell is on row 0. A failed step
        ' therefore does not stop the later steps.
        On Error Resume Next
        ' The host sees KeyUp before the navigation below changes CurrentCell.
        RaiseEvent GridKeyUp(Me, e)
        If e.KeyCode = Keys.Enter Then
            ' Enter in a DataGridView normally moves the current cell one row down before KeyUp
            ' fires, so RowIndex - 1 points back to the row just edited. Example: editing column 1
            ' of row 4, Enter lands on row 5, and this line selects Grid(2, 4), one column to the
            ' right on the same row.
            If Grid.CurrentCell.ColumnIndex < Grid.ColumnCount - 1 Then
                Grid.CurrentCell = Grid(Grid.CurrentCell.ColumnIndex + 1, Grid.CurrentCell.RowIndex - 1)
                ' Style 2 checks and fills column 2 whichever column became current. Style 3 fills
                ' only the column (2 or 3) that just became current. Style 4 fills only when
                ' column 2 became current.
                If (AutoTextStyle = 2) Then
                    If Grid(2, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid.Rows(Grid.CurrentCell.RowIndex).Cells(2).Value = mnuTentudong.Text
                        ' Waits until F2 is processed, putting the newly filled cell straight into
                        ' edit mode.
                        Support.SendKeys("{F2}", True)
                    End If
                End If
                If (AutoTextStyle = 3) Then
                    If Grid.CurrentCell.ColumnIndex = 2 And Grid.Rows(Grid.CurrentCell.RowIndex).Cells(2).Value = Nothing Then
                        Grid.Rows(Grid.CurrentCell.RowIndex).Cells(2).Value = mnuTentudong.Text
                        Support.SendKeys("{F2}", True)
                    End If
                    If Grid.CurrentCell.ColumnIndex = 3 And Grid.Rows(Grid.CurrentCell.RowIndex).Cells(3).Value = Nothing Then
                        Grid.Rows(Grid.CurrentCell.RowIndex).Cells(3).Value = mnuTentudong.Text
                        Support.SendKeys("{F2}", True)
                    End If
                End If
                If (AutoTextStyle = 4) Then
                    If Grid.CurrentCell.ColumnIndex = 2 And Grid.Rows(Grid.CurrentCell.RowIndex).Cells(2).Value = Nothing Then
                        Grid(2, Grid.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        Support.SendKeys("{F2}", True)
                    End If
                End If
            Else
                ' On the last column, Enter wraps to column 1. Because the grid already moved down
                ' a row, Grid(1, RowIndex) is the first data column of the next row.
                If Grid.CurrentCell.RowIndex < Grid.RowCount - 1 Then
                    Grid.CurrentCell = Grid(1, Grid.CurrentCell.RowIndex)
                    ' Style 1 prefills column 1 without opening the editor. Styles 2 and 3 prefill
                    ' it and send F2.
                    If (AutoTextStyle = 1) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid.Rows(Grid.CurrentCell.RowIndex).Cells(1).Value = mnuTentudong.Text
                    End If
                    If (AutoTextStyle = 2) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid(1, Grid.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        Support.SendKeys("{F2}", True)
                    End If
                    If (AutoTextStyle = 3) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid(1, Grid.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        Support.SendKeys("{F2}", True)
                    End If
                    If (AutoTextStyle = 4) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        ' Style 4 carries the previous row's column 2 value into column 1 of the
                        ' new row. It then puts the menu text in column 2 and selects that cell
                        ' for editing.
                        Grid(1, Grid.CurrentCell.RowIndex).Value = Grid(2, Grid.CurrentCell.RowIndex - 1).Value
                        Grid(2, Grid.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        Grid.CurrentCell = Grid(2, Grid.CurrentCell.RowIndex)
                        Support.SendKeys("{F2}", True)
                    End If
                Else
                    ' On the last row there is nowhere to move down to, so a row is appended
                    ' first. The current cell is then set one row above the current index and
                    ' prefilled by the same AutoTextStyle rules as above.
                    Grid.Rows.Add()
                    Grid.CurrentCell = Grid(1, Grid.CurrentCell.RowIndex - 1)
                    If (AutoTextStyle = 1) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid.Rows(Grid.CurrentCell.RowIndex).Cells(1).Value = mnuTentudong.Text
                    End If
                    If (AutoTextStyle = 2) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid(1, Grid.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        Support.SendKeys("{F2}", True)
                    End If
                    If (AutoTextStyle = 3) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid(1, Grid.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        Support.SendKeys("{F2}", True)
                    End If
                    If (AutoTextStyle = 4) And Grid(1, Grid.CurrentCell.RowIndex).Value = Nothing Then
                        Grid(1, Grid.CurrentCell.RowIndex).Value = Grid(2, Grid.CurrentCell.RowIndex - 1).Value
                        Grid(2, Grid.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        Grid.CurrentCell = Grid(2, Grid.CurrentCell.RowIndex)
                        Support.SendKeys("{F2}", True)
                    End If
                    ' Column 0 holds a one-based row number. For example, a current row index of 7
                    ' writes 8.
                    Grid.Rows(Grid.CurrentCell.RowIndex).Cells(0).Value = Grid.CurrentCell.RowIndex + 1

                End If
            End If
            ' When the mnuF2 menu item is checked, every Enter ends with F2, so editing starts at
            ' once. This happens even when no prefill took place.
            If (mnuF2.Checked = True) Then
                Support.SendKeys("{F2}", True) ' thực hiện sửa liền khi code 20-01-2012
            End If
        End If
    End Sub

    Private Sub Grid_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Grid.Layout
        RaiseEvent GridLayout(Me, e)
    End Sub

    Private Sub Grid_Leave(sender As Object, e As EventArgs) Handles Grid.Leave
        RaiseEvent GridLeave(Me, e)
    End Sub

    Private Sub Grid_LocationChanged(sender As Object, e As EventArgs) Handles Grid.LocationChanged
        RaiseEvent GridLocationChanged(Me, e)
    End Sub

    Private Sub Grid_LostFocus(sender As Object, e As EventArgs) Handles Grid.LostFocus
        RaiseEvent GridLostFocus(Me, e)
    End Sub

    Private Sub Grid_MarginChanged(sender As Object, e As EventArgs) Handles Grid.MarginChanged
        RaiseEvent GridMarginChanged(Me, e)
    End Sub

    Private Sub Grid_MouseCaptureChanged(sender As Object, e As EventArgs) Handles Grid.MouseCaptureChanged
        RaiseEvent GridMouseCaptureChanged(Me, e)
    End Sub

    Private Sub Grid_MouseClick(sender As Object, e As MouseEventArgs) Handles Grid.MouseClick
        RaiseEvent GridMouseClick(Me, e)
    End Sub

    Private Sub Grid_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Grid.MouseDoubleClick
        RaiseEvent GridMouseDoubleClick(Me, e)
    End Sub

    Private Sub Grid_MouseDown(sender As Object, e As MouseEventArgs) Handles Grid.MouseDown
        RaiseEvent GridMouseDown(Me, e)
    End Sub

    Private Sub Grid_MouseEnter(sender As Object, e As EventArgs) Handles Grid.MouseEnter
        RaiseEvent GridMouseEnter(Me, e)
    End Sub

    Private Sub Grid_MouseHover(sender As Object, e As EventArgs) Handles Grid.MouseHover
        RaiseEvent GridMouseHover(Me, e)
    End Sub

    Private Sub Grid_MouseLeave(sender As Object, e As EventArgs) Handles Grid.MouseLeave
        RaiseEvent GridMouseLeave(Me, e)
    End Sub

    Private Sub Grid_MouseMove(sender As Object, e As MouseEventArgs) Handles Grid.MouseMove
        RaiseEvent GridMouseMove(Me, e)
    End Sub

    Private Sub Grid_MouseUp(sender As Object, e As MouseEventArgs) Handles Grid.MouseUp
        RaiseEvent GridMouseUp(Me, e)
    End Sub

    Private Sub Grid_MouseWheel(sender As Object, e As MouseEventArgs) Handles Grid.MouseWheel
        RaiseEvent GridMouseWheel(Me, e)
    End Sub

    Private Sub Grid_Move(sender As Object, e As EventArgs) Handles Grid.Move
        RaiseEvent GridMove(Me, e)
    End Sub

    Private Sub Grid_MultiSelectChanged(sender As Object, e As EventArgs) Handles Grid.MultiSelectChanged
        ' MultiSelectChanged, NewRowNeeded and ReadOnlyChanged are re-raised without the Grid
        ' prefix used by the other forwarded events.
        RaiseEvent MultiSelectChanged(Me, e)
    End Sub

    Private Sub Grid_NewRowNeeded(sender As Object, e As DataGridViewRowEventArgs) Handles Grid.NewRowNeeded
        ' The DataGridViewRowEventArgs is passed through unchanged, so the host works on the same
        ' row object the grid reported.
        RaiseEvent NewRowNeeded(Me, e)
    End Sub

    Private Sub Grid_Paint(sender As Object, e As PaintEventArgs) Handles Grid.Paint
        RaiseEvent GridPaint(Me, e)
    End Sub

    Private Sub Grid_ParentChanged(sender As Object, e As EventArgs) Handles Grid.ParentChanged
        RaiseEvent GridParentChanged(Me, e)
    End Sub

    Private Sub Grid_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Grid.PreviewKeyDown
        ' Host handlers receive the same PreviewKeyDownEventArgs, so setting IsInputKey there
        ' affects how the grid treats the key.
        RaiseEvent GridPreviewKeyDown(Me, e)
    End Sub

    Private Sub Grid_ReadOnlyChanged(sender As Object, e As EventArgs) Handles Grid.ReadOnlyChanged
        RaiseEvent ReadOnlyChanged(Me, e)
    End Sub

End Class
