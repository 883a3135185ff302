' Reformats typed values and steers keyboard navigation in the Table1 coordinate grid, with both
' handlers branching on the coordinate system text shown in cboHecu. When a cell edit ends, the
' value in columns 1 to 3 is parsed to a number and rewritten using the format string in
' cboFomatCoor or cboFomatAngle, depending on whether the system is planar (XY) or angular (BL).
' When Enter is released, the current cell wraps back to column 0 of its row once it sits one
' column past the last value column. That column is 3 for the two-value systems and 4 for the
' systems with height. Any cboHecu text other than the eight listed leaves both handlers doing
' nothing, because neither Select Case has a Case Else.
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The row and column are read from CurrentCell, not from e, so this relies on the current cell
    ''' still being the edited cell when the event fires. Val stops at the first character it cannot
    ''' read, so "12.5abc" gives 12.5 and "abc" gives 0. Format then applies the combo text, so with
    ''' "0.000" the cell becomes "12.500". Column 0 is never reformatted.
    ''' </summary>
    Private Sub Table1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Table1.CellEndEdit
        Select Case cboHecu.Text
            Case "WGS84 (XY)"
                ' Planar systems treat both value columns as coordinates and format them with
                ' cboFomatCoor.
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatCoor.Text)

            Case "WGS84 (BL)"
                ' BL systems hold angles in columns 1 and 2, so cboFomatAngle is used instead.
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatAngle.Text)

            Case "VN2000 (XY)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatCoor.Text)

            Case "VN2000 (BL)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatAngle.Text)

            Case "WGS84 (XYH)"
                ' The XYH systems add a third value in column 3, and all three columns share the
                ' coordinate format.
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 3 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value), cboFomatCoor.Text)

            Case "WGS84 (BLH)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatAngle.Text)
                ' In BLH, columns 1 and 2 take the angle format, while the height in column 3
                ' takes the coordinate format.
                If Table1.CurrentCell.ColumnIndex = 3 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value), cboFomatCoor.Text)

            Case "VN2000 (XYH)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 3 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value), cboFomatCoor.Text)

            Case "VN2000 (BLH)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 3 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value), cboFomatCoor.Text)
        End Select

    End Sub


    ''' <summary>
    ''' Runs on key release, so it acts on whichever cell is current after the grid has handled the
    ''' key press itself. It only wraps around and never edits values.
    ''' </summary>
    Private Sub Table1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Table1.KeyUp
        Select Case cboHecu.Text
            Case "WGS84 (XY)"
                If e.KeyCode = Keys.Enter Then
                    ' Column 3 is one past the last value column for XY and BL, so on Enter it
                    ' sends the cursor back to column 0 of that same row.
                    If Table1.CurrentCell.ColumnIndex = 3 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
            Case "WGS84 (BL)"
                If e.KeyCode = Keys.Enter Then
                    If Table1.CurrentCell.ColumnIndex = 3 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
            Case "VN2000 (XY)"
                If e.KeyCode = Keys.Enter Then
                    If Table1.CurrentCell.ColumnIndex = 3 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
            Case "VN2000 (BL)"
                If e.KeyCode = Keys.Enter Then
                    If Table1.CurrentCell.ColumnIndex = 3 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
            Case "WGS84 (XYH)"
                If e.KeyCode = Keys.Enter Then
                    ' With a height column the value columns run 1 to 3, so the wrap point moves
                    ' to column 4.
                    If Table1.CurrentCell.ColumnIndex = 4 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
            Case "WGS84 (BLH)"
                If e.KeyCode = Keys.Enter Then
                    If Table1.CurrentCell.ColumnIndex = 4 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
            Case "VN2000 (XYH)"
                If e.KeyCode = Keys.Enter Then
                    If Table1.CurrentCell.ColumnIndex = 4 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
            Case "VN2000 (BLH)"
                If e.KeyCode = Keys.Enter Then
                    If Table1.CurrentCell.ColumnIndex = 4 Then Table1.CurrentCell = Table1.Item(0, Table1.CurrentCell.RowIndex)
                End If
        End Select
    End Sub

End Class
