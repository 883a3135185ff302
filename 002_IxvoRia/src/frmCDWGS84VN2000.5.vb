' Reformats edited coordinate cells in Table1 and moves the cursor back to column 0 on Enter, both
' driven by the system string selected in cboHecu. Two-value systems ("XY", "BL") use columns 1
' and 2; three-value systems ("XYH", "BLH") add column 3. XY-style values and every third (height)
' column take the cboFomatCoor pattern, while BL latitude and longitude columns take the
' cboFomatAngle pattern. Both handlers read cboHecu.Text on every event, so switching the system
' changes behaviour at once. Unmatched text leaves cells and cursor untouched.
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per committed edit; the just-edited cell is read back through Table1.CurrentCell,
    ''' and its text is replaced with a formatted String.
    ''' </summary>
    Private Sub Table1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Table1.CellEndEdit
        ' Column 0 appears in no branch, so its content is never reformatted.
        Select Case cboHecu.Text
            Case "WGS84 (XY)"
                ' Val keeps only the leading numeric part with "." as the decimal point, so
                ' "12.34567" with pattern "0.000" becomes "12.346", "1,5" becomes "1", and
                ' non-numeric text becomes Format(0, pattern).
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatCoor.Text)
            Case "WGS84 (BL)"
                ' BL systems format both planar columns with the angle pattern instead of the
                ' coordinate pattern.
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatAngle.Text)

            Case "VN2000 (XY)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatCoor.Text)
            Case "VN2000 (BL)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatAngle.Text)

            ' Three-value systems add column 3, which is formatted like a length.
            Case "WGS84 (XYH)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatCoor.Text)
                If Table1.CurrentCell.ColumnIndex = 3 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(3).Value), cboFomatCoor.Text)

            Case "WGS84 (BLH)"
                If Table1.CurrentCell.ColumnIndex = 1 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(1).Value), cboFomatAngle.Text)
                If Table1.CurrentCell.ColumnIndex = 2 Then Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Table1.Rows(Table1.CurrentCell.RowIndex).Cells(2).Value), cboFomatAngle.Text)
                ' In BLH systems the third column uses cboFomatCoor, not the angle pattern, so
                ' heights share the planar numeric format.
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
    ''' KeyUp fires after the grid has already handled the Enter key, so this check sees wherever
    ''' the cursor ended up.
    ''' </summary>
    Private Sub Table1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Table1.KeyUp
        ' Only Enter matters; other keys pass through with no effect.
        If e.KeyCode = Keys.Enter Then
            Select Case cboHecu.Text
                Case "WGS84 (XY)"
                    ' For two-value systems, column 3 is the column after the last value, so
                    ' landing there sends the cursor back to column 0 of the same row.
                    If Table1.CurrentCell.ColumnIndex = 3 Then
                        ' Table1(0, row) indexes the grid as (column, row), so only the column
                        ' changes here.
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If
                Case "WGS84 (BL)"
                    If Table1.CurrentCell.ColumnIndex = 3 Then
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If
                Case "VN2000 (XY)"
                    If Table1.CurrentCell.ColumnIndex = 3 Then
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If
                Case "VN2000 (BL)"
                    If Table1.CurrentCell.ColumnIndex = 3 Then
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If

                ' Three-value systems fill one more column, so the wrap-around check moves from
                ' column 3 to column 4.
                Case "WGS84 (XYH)"
                    If Table1.CurrentCell.ColumnIndex = 4 Then
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If
                Case "WGS84 (BLH)"
                    If Table1.CurrentCell.ColumnIndex = 4 Then
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If
                Case "VN2000 (XYH)"
                    If Table1.CurrentCell.ColumnIndex = 4 Then
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If
                Case "VN2000 (BLH)"
                    If Table1.CurrentCell.ColumnIndex = 4 Then
                        Table1.CurrentCell = Table1(0, Table1.CurrentCell.RowIndex)
                    End If

            End Select
        End If

    End Sub
End Class
