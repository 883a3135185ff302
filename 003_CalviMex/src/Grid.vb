' Extends DataGridView with context-menu commands, Enter-key handling, row-number painting and a
' drag fill started with the middle mouse button. The paste commands split clipboard text into
' lines and then into cells by tab, comma or space, and convert each piece to its column's value
' type, starting at the current cell. Menu toggles set AutoTextStyle, which Grid_KeyUp reads after
' Enter to move the cell and prefill empty cells. The fill runs in order: OnMouseDown records the
' source in the m_AutoFill fields, OnDragOver moves the end, OnCellPainting draws from these
' fields, and OnDragDrop copies values and then resets them to -1, which means no fill is in
' progress.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Public Class Grid : Inherits DataGridView
    Dim Maxxau As Integer
    Dim m_AutoText As Int32
    ''' <summary>
    ''' Auto-text mode read by Grid_KeyUp: 0 is off, and 1 to 4 are set by mnuCot1, mnuCot12,
    ''' mnuCot123 and mnuDoannoitiep.
    ''' </summary>
    Dim AutoTextStyle As Integer
    Dim m_ColsOnlyNumber As String
    Dim m_ColsNoEdit As String
    Dim m_VisibleSort As Boolean
    Dim RowOld As Integer
    Dim RowNew As Integer
    Dim ColOld As Integer
    Dim ColNew As Integer
    Dim ix As Integer
    Dim RowSel As Integer
    Dim ColSel As Integer
    Dim ColsiOnlyNumber(0) As Int16
    ''' <summary>
    ''' Fill source corner. With one cell it is that cell; with a block, OnMouseDown keeps the
    ''' smallest selected row and column here, so it is the top-left corner.
    ''' </summary>
    Private m_AutoFillRowStartIndex As Integer
    Private m_AutoFillColumnStartIndex As Integer
    ''' <summary>
    ''' Fill end cell, which OnDragOver moves to the cell under the pointer; OnCellPainting and
    ''' OnDragDrop span from the source corner to it.
    ''' </summary>
    Private m_AutoFillRowEndIndex As Integer
    Private m_AutoFillColumnEndIndex As Integer
    ''' <summary>
    ''' True when the drag started from more than one selected cell; it chooses the block branches
    ''' in OnDragOver, OnDragDrop and OnCellPainting.
    ''' </summary>
    Private m_AutoFillMultipleCells As Boolean
    ''' <summary>
    ''' Bottom-right corner of a block source: OnMouseDown keeps the largest selected row and column
    ''' here. Only block fills read these two fields.
    ''' </summary>
    Private m_AutoFillRowStartIndex2 As Integer
    Private m_AutoFillColumnStartIndex2 As Integer
    Private undoStack As New Stack(Of Object()())
    Private redoStack As New Stack(Of Object()())
    Private ignore As Boolean = False
#Region " Mouse Handling "

    ''' <summary>
    ''' When mnuAutoUcase is checked, the edited cell's value is rewritten as the upper-case form of
    ''' its own text; a cell with no value is left alone. Errors are skipped rather than raised.
    ''' </summary>
    Private Sub Grid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Me.CellEndEdit
        On Error Resume Next
        If mnuAutoUcase.Checked Then
            If CurrentCell.ColumnIndex >= 0 And CurrentCell.RowIndex >= 0 Then
                If Me.Item(CurrentCell.ColumnIndex, CurrentCell.RowIndex).Value <> Nothing Then
                    Me.Item(CurrentCell.ColumnIndex, CurrentCell.RowIndex).Value = UCase(Me.Item(CurrentCell.ColumnIndex, CurrentCell.RowIndex).Value.ToString)
                End If
            End If
        End If

    End Sub

    Private Sub Grid_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Me.CellValidated

    End Sub

    ''' <summary>
    ''' Delete resets every selected cell to its DefaultNewRowValue, the same reset mnuDeleteData
    ''' does. Ctrl+V pastes tab-separated clipboard text at the current cell, one clipboard line per
    ''' grid row. Under On Error Resume Next, a piece that cannot convert to its column type leaves
    ''' that cell unchanged and the paste goes on.
    ''' </summary>
    Private Sub Grid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Delete Then
            If SelectedCells.Count > 0 Then
                For Each dc As DataGridViewCell In SelectedCells
                    dc.Value = dc.DefaultNewRowValue
                Next
            End If


        End If
        If e.Control = True AndAlso e.KeyCode = Keys.V Then
            Dim ss As String
            Dim firstrow, firstcell As Integer
            Dim Text As String
            ss = Clipboard.GetText()
            ' Whether Split uses the whole CR LF pair or only one of its characters, the loops
            ' below strip any CR or LF left in each piece.
            Dim values = ss.Split(vbCrLf)

            firstrow = CurrentCell.RowIndex
            firstcell = CurrentCell.ColumnIndex
            ' Grows the grid when the pasted lines would reach the new row, which keeps no pasted value,
            ' or run past the end. Example: 3 lines (UBound 2) pasted at row 3 into 6 rows whose new row
            ' is row 5 gives 2 + 3 >= 5, so RowCount becomes 7.
            If VB.UBound(values) + firstrow >= If(Me.NewRowIndex < 0, Me.RowCount, Me.NewRowIndex) Then
                Me.RowCount = VB.UBound(values) + firstrow + 2
            End If
            For Each row In values
                Text = row
                ' InStr returns 0 when the character is absent, which compares equal to False, so
                ' each loop runs until none is left.
                Do While VB.InStr(Text, vbLf) <> False
                    Text = Replace(Text, vbLf, "")
                Loop
                Do While VB.InStr(Text, vbCr) <> False
                    Text = Replace(Text, vbCr, "")
                Loop

                ' An empty piece ends the paste. Text that ends in a line break therefore stops at
                ' its trailing empty piece, and any lines after a blank line are not pasted.
                If firstrow < Me.RowCount And Text.Length > 0 Then
                    ' Example: 5, ab and 7 joined by tabs and pasted at column 1 go to columns 1,
                    ' 2 and 3 of firstrow; pieces past the last column are dropped by the Exit For
                    ' below.
                    Dim col As String() = Text.Split(Chr(vbKeyTab))
                    For i As Integer = 0 To col.GetLength(0) - 1
                        If firstcell + i < Me.ColumnCount Then
                            Me.Item(firstcell + i, firstrow).Value = Convert.ChangeType(col(i), Me.Item(firstcell + i, firstrow).ValueType)
                        Else
                            Exit For
                        End If
                    Next


                    ' firstrow advances only after a non-empty line, so each line lands on the row
                    ' below the one before it.
                    firstrow += 1

                Else
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs after Enter has already moved the current cell one row down, as DataGridView does. In
    ''' NextRow mode it moves the cell right within the row just edited, or to column 0 of the next
    ''' row after the last column, so Enter walks across a row. In NextCol mode nothing here runs.
    ''' Prefills use mnuTentudong.Text and only go into empty cells; SendKeys F2 then opens the cell
    ''' for editing.
    ''' </summary>
    Private Sub Grid_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then

            If TypeMode = TypeModeEnum.NextRow Then
                If CurrentCell.ColumnIndex < ColumnCount - 1 Then
                    ' Example: editing column 2 of row 4 in a five-column grid, Enter moves to row
                    ' 5 and this line selects column 3 of row 4.
                    CurrentCell = Item(CurrentCell.ColumnIndex + 1, CurrentCell.RowIndex - 1)
                    ' Style 2 fills column 1 of the row whenever it is empty, wherever the cell
                    ' moved. Style 3 fills only when the cell moved onto is column 1 or 2, and
                    ' style 4 only when it is column 1.
                    If AutoTextStyle = 2 Then
                        If Me.Item(1, CurrentCell.RowIndex).Value = Nothing Then
                            Rows(CurrentCell.RowIndex).Cells(1).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If
                    End If
                    If AutoTextStyle = 3 Then
                        If (CurrentCell.ColumnIndex = 1 And Rows(CurrentCell.RowIndex).Cells(1).Value = Nothing) Then
                            Rows(CurrentCell.RowIndex).Cells(1).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If
                        If (CurrentCell.ColumnIndex = 2 And Rows(CurrentCell.RowIndex).Cells(2).Value = Nothing) Then
                            Rows(CurrentCell.RowIndex).Cells(2).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If
                    End If
                    If AutoTextStyle = 4 Then
                        If (CurrentCell.ColumnIndex = 1 And Rows(CurrentCell.RowIndex).Cells(1).Value = Nothing) Then
                            Me.Item(1, CurrentCell.RowIndex).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If
                    End If
                Else
                    ' Past the last column the next row takes over. Styles 1 to 3 prefill its
                    ' column 0, and style 1 does so without opening an editor.
                    If CurrentCell.RowIndex < RowCount - 1 Then
                        CurrentCell = Item(0, CurrentCell.RowIndex)

                        If AutoTextStyle = 1 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Rows(CurrentCell.RowIndex).Cells(0).Value = mnuTentudong.Text
                        End If
                        If AutoTextStyle = 2 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, CurrentCell.RowIndex).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If

                        If AutoTextStyle = 3 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, CurrentCell.RowIndex).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If
                        ' Style 4 carries column 1 of the row above into column 0, puts the text
                        ' in column 1 and moves there for editing.
                        If AutoTextStyle = 4 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, CurrentCell.RowIndex).Value = Me.Item(1, CurrentCell.RowIndex - 1).Value
                            Me.Item(1, CurrentCell.RowIndex).Value = mnuTentudong.Text
                            CurrentCell = Item(1, CurrentCell.RowIndex)
                            VB6.SendKeys("{F2}", True)
                        End If
                    Else
                        Rows.Add()
                        CurrentCell = Item(0, CurrentCell.RowIndex - 1)
                        If AutoTextStyle = 1 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Rows(CurrentCell.RowIndex).Cells(0).Value = mnuTentudong.Text
                        End If
                        If AutoTextStyle = 2 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, CurrentCell.RowIndex).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If
                        If AutoTextStyle = 3 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, CurrentCell.RowIndex).Value = mnuTentudong.Text
                            VB6.SendKeys("{F2}", True)
                        End If
                        If AutoTextStyle = 4 And Me.Item(0, CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, CurrentCell.RowIndex).Value = Me.Item(1, CurrentCell.RowIndex - 1).Value
                            Me.Item(1, CurrentCell.RowIndex).Value = mnuTentudong.Text
                            CurrentCell = Item(1, CurrentCell.RowIndex)
                            VB6.SendKeys("{F2}", True)

                        End If
                    End If

                End If
                ' With mnuF2 checked, each Enter in NextRow mode also sends F2, opening the new
                ' current cell for editing.
                If mnuF2.Checked Then
                    VB6.SendKeys("{F2}", True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The cell one after the current cell, wrapping to the next row, where Find Next and the
    ''' replace buttons start. Without a current cell it is the top-left cell; after the last cell
    ''' of the last row the row is RowCount, so nothing is left to search.
    ''' </summary>
    Public Sub CellAfterCurrent(ByRef row As Integer, ByRef col As Integer)
        If CurrentCell Is Nothing Then
            row = 0
            col = 0
        ElseIf CurrentCell.ColumnIndex < ColumnCount - 1 Then
            row = CurrentCell.RowIndex
            col = CurrentCell.ColumnIndex + 1
        ElseIf CurrentCell.RowIndex < RowCount - 1 Then
            row = CurrentCell.RowIndex + 1
            col = 0
        Else
            row = RowCount
            col = 0
        End If
    End Sub
    Public Overridable Sub Clear()
        ' Drops every row, then leaves two empty rows with the first cell current. Without a new-row
        ' line, RowCount = 1 alone would keep row 0 and its values.
        If Not AllowUserToAddRows Then RowCount = 0
        RowCount = 1
        Rows.Add()
        ' Needs at least one column, or Item(0, 0) has no cell to return.
        CurrentCell = Item(0, 0)
    End Sub
    


    ''' <summary>
    ''' The menu toggles share AutoTextStyle. The last one checked sets the style, and unchecking
    ''' any of them sets it to 0, whatever the others show. Checking this one or the next two also
    ''' copies mnuTentudong.Text into mdString.Tentudong.
    ''' </summary>
    Private Sub mnuCot1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCot1.Click
        mnuCot1.Checked = Not mnuCot1.Checked
        If mnuCot1.Checked Then
            AutoTextStyle = 1
            mdString.Tentudong = mnuTentudong.Text
        Else
            AutoTextStyle = 0
        End If
    End Sub

    Private Sub mnuCot12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCot12.Click
        mnuCot12.Checked = Not mnuCot12.Checked
        If mnuCot12.Checked Then
            AutoTextStyle = 2
            mdString.Tentudong = mnuTentudong.Text
        Else
            AutoTextStyle = 0
        End If
    End Sub

    Private Sub mnuCot123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCot123.Click
        mnuCot123.Checked = Not mnuCot123.Checked
        If mnuCot123.Checked Then
            AutoTextStyle = 3
            mdString.Tentudong = mnuTentudong.Text
        Else
            AutoTextStyle = 0
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other three toggles, this one leaves mdString.Tentudong unchanged.
    ''' </summary>
    Private Sub mnuDoannoitep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDoannoitiep.Click
        mnuDoannoitiep.Checked = Not mnuDoannoitiep.Checked
        If mnuDoannoitiep.Checked Then
            AutoTextStyle = 4
        Else
            AutoTextStyle = 0
        End If
    End Sub
   
    ''' <summary>
    ''' Read by Grid_CellEndEdit each time an edit ends.
    ''' </summary>
    Private Sub mnuAutoUcase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoUcase.Click
        mnuAutoUcase.Checked = Not mnuAutoUcase.Checked
    End Sub

    Private Sub mnuF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuF2.Click
        mnuF2.Checked = Not mnuF2.Checked
    End Sub
    ''' <summary>
    ''' Inserts a blank row at the current row and pushes that row down; with no current row the
    ''' error is skipped and nothing changes.
    ''' </summary>
    Private Sub mnuInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertRow.Click
        On Error Resume Next
        Rows.Insert(CurrentRow.Index, "")
    End Sub

    ''' <summary>
    ''' Removes the row of each selected cell. The row count is checked once, before the loop;
    ''' errors, such as removing the uncommitted new row, are skipped by On Error Resume Next.
    ''' </summary>
    Private Sub mnuDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteRow.Click
        On Error Resume Next
        If RowCount > 1 Then
            For Each dc As DataGridViewCell In SelectedCells
                Rows.RemoveAt(dc.RowIndex)
            Next
        End If


    End Sub
    ''' <summary>
    ''' Same reset as the Delete key, but with no error trap, so a failing cell assignment is raised
    ''' to the caller.
    ''' </summary>
    Private Sub mnuDeleteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteData.Click
        If SelectedCells.Count > 0 Then
            For Each dc As DataGridViewCell In SelectedCells
                dc.Value = dc.DefaultNewRowValue
            Next
        End If
    End Sub
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click

    End Sub

    Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click


    End Sub
    ''' <summary>
    ''' Copy must run first; clearing first would put the emptied values on the clipboard.
    ''' </summary>
    Private Sub mnuCutData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCutData.Click

        mnuCopyData_Click(sender, e)
        mnuDeleteData_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Clears the clipboard, then, if any cell is selected, stores the selection as DataGridView
    ''' clipboard content without header text. That content includes tab-separated text the paste
    ''' commands can read back. With nothing selected, the clipboard stays empty.
    ''' </summary>
    Private Sub mnuCopyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyData.Click
        On Error Resume Next
        Clipboard.Clear()
        Me.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        If Me.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
            Clipboard.SetDataObject(Me.GetClipboardContent())
        End If

    End Sub

    ''' <summary>
    ''' Menu version of Ctrl+V, with the same tab split and row growth. Here each cell has its own
    ''' Try, and an empty line ends the whole command. Needs a current cell.
    ''' </summary>
    Private Sub mnuPasteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasteData.Click

        Dim s As String = Clipboard.GetText()
        Dim values = s.Split(vbCrLf)
        Dim myrow As String
        Dim firstrow As Integer
        Dim firstcell As Integer

        firstrow = CurrentCell.RowIndex
        firstcell = CurrentCell.ColumnIndex
        If VB.UBound(values) + firstrow >= If(Me.NewRowIndex < 0, Me.RowCount, Me.NewRowIndex) Then
            Me.RowCount = VB.UBound(values) + firstrow + 2
        End If
        For Each myrow In values
            Do While VB.InStr(myrow, vbLf) <> False
                myrow = Replace(myrow, vbLf, "")
            Loop
            Do While VB.InStr(myrow, vbCr) <> False
                myrow = Replace(myrow, vbCr, "")
            Loop
            If firstrow < Me.RowCount And myrow.Length > 0 Then

                Dim col As String() = myrow.Split(Chr(vbKeyTab))

                For i As Integer = 0 To col.GetLength(0) - 1
                    If firstcell + i < Me.ColumnCount Then
                        ' A value that cannot convert to the column type leaves the cell unchanged,
                        ' as in the Ctrl+V handler.
                        Try
                            Me.Item(firstcell + i, firstrow).Value = Convert.ChangeType(col(i), Me.Item(firstcell + i, firstrow).ValueType)
                        Catch
                        End Try
                    Else
                        Exit For
                    End If

                Next

                firstrow += 1
            Else
                ' The first empty line, including a trailing one left by a final line break, ends
                ' the command.
                Exit Sub
            End If

        Next
    End Sub

    ''' <summary>
    ''' Comma paste: every space is removed from a line before it is split on commas, so "1, 2,3"
    ''' gives 1, 2 and 3 in three cells. Spaces inside text values are lost as well.
    ''' </summary>
    Private Sub mnuPasteCompa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPasteCompa.Click
        Dim s As String = Clipboard.GetText
        Dim values = s.Split(vbCrLf)
        Dim myrow As String
        Dim firstrow As Integer
        Dim firstcell As Integer

        firstrow = CurrentCell.RowIndex
        firstcell = CurrentCell.ColumnIndex
        If VB.UBound(values) + firstrow >= If(Me.NewRowIndex < 0, Me.RowCount, Me.NewRowIndex) Then
            ' Grows by two, as the tab paste does, so the last pasted line stays above the new row.
            Me.RowCount = VB.UBound(values) + firstrow + 2
        End If
        For Each myrow In values
            Do While VB.InStr(myrow, vbLf) <> False
                myrow = Replace(myrow, vbLf, "")
            Loop
            Do While VB.InStr(myrow, vbCr) <> False
                myrow = Replace(myrow, vbCr, "")
            Loop
            Do While VB.InStr(myrow, " ") <> False
                myrow = Replace(myrow, " ", "")
            Loop
            If firstrow < Me.RowCount And myrow.Length > 0 Then

                Dim col As String() = myrow.Split(",")

                For i As Integer = 0 To col.GetLength(0) - 1
                    If firstcell + i < Me.ColumnCount Then
                        Try
                            Me.Item(firstcell + i, firstrow).Value = Convert.ChangeType(col(i), Me.Item(firstcell + i, firstrow).ValueType)
                        Catch
                        End Try
                    Else
                        Exit For
                    End If

                Next

                firstrow += 1
            Else
                Exit Sub
            End If

        Next
    End Sub

    ''' <summary>
    ''' Space paste: the line is trimmed and runs of spaces are collapsed to one before splitting,
    ''' so "  a   b c " gives a, b and c. Tabs are not separators here.
    ''' </summary>
    Private Sub mnuPasteSpace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPasteSpace.Click
        Dim s As String = Clipboard.GetText
        Dim values = s.Split(vbCrLf)
        Dim myrow As String
        Dim firstrow As Integer
        Dim firstcell As Integer

        firstrow = CurrentCell.RowIndex
        firstcell = CurrentCell.ColumnIndex
        If VB.UBound(values) + firstrow >= If(Me.NewRowIndex < 0, Me.RowCount, Me.NewRowIndex) Then
            Me.RowCount = VB.UBound(values) + firstrow + 2
        End If
        For Each myrow In values
            Do While VB.InStr(myrow, vbLf) <> False
                myrow = Replace(myrow, vbLf, "")
            Loop
            Do While VB.InStr(myrow, vbCr) <> False
                myrow = Replace(myrow, vbCr, "")
            Loop
            myrow = VB.Trim(myrow)
            ' Each pass halves runs of spaces: four spaces become two, then one, so the loop ends
            ' with only single spaces.
            Do While VB.InStr(myrow, "  ") <> False
                myrow = Replace(myrow, "  ", " ")
            Loop
            If firstrow < Me.RowCount And myrow.Length > 0 Then

                ' Keys.Space has the value 32, so Chr gives the space character.
                Dim col As String() = myrow.Split(Chr(Keys.Space))

                For i As Integer = 0 To col.GetLength(0) - 1
                    If firstcell + i < Me.ColumnCount Then
                        Try
                            Me.Item(firstcell + i, firstrow).Value = Convert.ChangeType(col(i), Me.Item(firstcell + i, firstrow).ValueType)
                        Catch
                        End Try
                    Else
                        Exit For
                    End If

                Next

                firstrow += 1
            Else
                Exit Sub
            End If

        Next
    End Sub
  

    ''' <summary>
    ''' Points mdString.GridName at this grid so the find form searches it, and seeds the search box
    ''' with the current cell's text or an empty string. Needs a current cell.
    ''' </summary>
    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        mdString.GridName = Me
        If Me.Item(CurrentCell.ColumnIndex, CurrentCell.RowIndex).Value <> Nothing Then
            frmGridFind.txtSearchTerm.Text = Me.Item(CurrentCell.ColumnIndex, CurrentCell.RowIndex).Value.ToString
        Else
            frmGridFind.txtSearchTerm.Text = ""
        End If
        frmGridFind.Show()
    End Sub

   
    ''' <summary>
    ''' Same hand-off as mnuFind_Click, for the replace form.
    ''' </summary>
    Private Sub mnuReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReplace.Click

        mdString.GridName = Me
        If Me.Item(CurrentCell.ColumnIndex, CurrentCell.RowIndex).Value <> Nothing Then
            frmGridReplace.txtSearchTerm.Text = Me.Item(CurrentCell.ColumnIndex, CurrentCell.RowIndex).Value.ToString
        Else
            frmGridReplace.txtSearchTerm.Text = ""
        End If
        frmGridReplace.Show()

    End Sub
    ''' <summary>
    ''' Sorts all rows by the current column's values; the descending command differs only in
    ''' direction.
    ''' </summary>
    Private Sub mnuSortIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSortIncrease.Click
        Sort(Columns(CurrentCell.ColumnIndex), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub mnuSortDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSortDecrease.Click
        Sort(Columns(CurrentCell.ColumnIndex), System.ComponentModel.ListSortDirection.Descending)

    End Sub

   
    ''' <summary>
    ''' Only NextRow changes what Enter does in Grid_KeyUp.
    ''' </summary>
    Public Enum TypeModeEnum
        NextRow
        NextCol
    End Enum

    Dim localTypeMode As TypeModeEnum
#End Region

#Region " Property Handling "

    Public Property TypeMode() As TypeModeEnum
        Get
            Return localTypeMode
        End Get
        Set(ByVal Value As TypeModeEnum)
            localTypeMode = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' AllowDrop lets the grid receive its own fill drag in OnDragOver and OnDragDrop. The four
    ''' fill fields start at -1, so no rectangle paints before the first drag. The two block corner
    ''' fields start at 0 until the first mouse press runs ResetAutoFill.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AllowDrop = True
        m_AutoFillRowStartIndex = -1
        m_AutoFillColumnStartIndex = -1
        m_AutoFillRowEndIndex = -1
        m_AutoFillColumnEndIndex = -1
    End Sub

    Private Sub Grid_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        On Error Resume Next


    End Sub

    ''' <summary>
    ''' MyBase.OnMouseDown raises this event at the end of the OnMouseDown override, so it runs
    ''' after the fill logic. A press left of the row headers' width sets RowHeaderSelect, where
    ''' clicking a header selects its row; nothing here sets the mode back.
    ''' </summary>
    Private Sub Grid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        On Error Resume Next
        If e.X < Me.RowHeadersWidth Then
            Me.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        End If


    End Sub

   
    ''' <summary>
    ''' Writes the 1-based row number, right-aligned at the top of the row header, after each row
    ''' paints; row index 0 shows "1".
    ''' </summary>
    Private Sub Grid_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles Me.RowPostPaint
        Dim grid1 As DataGridView
        grid1 = CType(sender, DataGridView)

        Dim rowNumberString As String
        rowNumberString = (e.RowIndex + 1).ToString()

        Dim rowIndexFont As Font
        rowIndexFont = New Font("Tahoma", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))

        Dim rowNumberFormat As Object
        rowNumberFormat = New StringFormat()
        rowNumberFormat.Alignment = StringAlignment.Far
        rowNumberFormat.LineAlignment = StringAlignment.Near
        Dim rect1 As Rectangle
        rect1 = New Rectangle(e.RowBounds.Left, e.RowBounds.Top, grid1.RowHeadersWidth, _
            e.RowBounds.Height)

        e.Graphics.DrawString(rowNumberString, rowIndexFont, SystemBrushes.ControlText, rect1, rowNumberFormat)

    End Sub
#Region "cut copy paste"
    Private Sub Grid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles MyBase.UserDeletingRow

    End Sub
#End Region

#Region "Kéo thả ô"
    ''' <summary>
    ''' Only a middle-button press on a cell starts a fill.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        Dim hti As HitTestInfo = Me.HitTest(e.X, e.Y)
        If hti.Type = DataGridViewHitTestType.Cell AndAlso e.Button = Windows.Forms.MouseButtons.Middle Then
            Dim mouseDownLoc As Size = SystemInformation.DragSize
            ' For a block source, the loop keeps the smallest row and column in the Start fields
            ' and the largest in the Start2 fields. Example: cells in rows 2 to 4 and columns 1 to
            ' 2 give Start at row 2, column 1, and Start2 and End at row 4, column 2.
            If Me.SelectedCells.Count > 1 Then 'we could, potentially, be dragging multiple cells
                m_AutoFillMultipleCells = True
                For Each dataGridViewCell As DataGridViewCell In Me.SelectedCells
                    If Not (m_AutoFillRowStartIndex <> -1 AndAlso dataGridViewCell.RowIndex > m_AutoFillRowStartIndex) Then m_AutoFillRowStartIndex = dataGridViewCell.RowIndex
                    If Not (m_AutoFillRowStartIndex2 <> -1 AndAlso dataGridViewCell.RowIndex < m_AutoFillRowStartIndex2) Then m_AutoFillRowStartIndex2 = dataGridViewCell.RowIndex
                    If Not (m_AutoFillColumnStartIndex <> -1 AndAlso dataGridViewCell.ColumnIndex > m_AutoFillColumnStartIndex) Then m_AutoFillColumnStartIndex = dataGridViewCell.ColumnIndex
                    If Not (m_AutoFillColumnStartIndex2 <> -1 AndAlso dataGridViewCell.ColumnIndex < m_AutoFillColumnStartIndex2) Then m_AutoFillColumnStartIndex2 = dataGridViewCell.ColumnIndex
                    m_AutoFillRowEndIndex = m_AutoFillRowStartIndex2
                    m_AutoFillColumnEndIndex = m_AutoFillColumnStartIndex2
                Next
            Else 'singly selected cell
                m_AutoFillMultipleCells = False
                m_AutoFillRowStartIndex = hti.RowIndex
                m_AutoFillColumnStartIndex = hti.ColumnIndex
                m_AutoFillRowEndIndex = hti.RowIndex
                m_AutoFillColumnEndIndex = hti.ColumnIndex
            End If
            'start the DragDrop
            DoDragDrop(Me.Item(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex), DragDropEffects.Copy)
            Me.Invalidate()
        End If
        ' Any other press, and a drag once it has ended, clears the fill state, so no stale rectangle is painted.
        ResetAutoFill()
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Clears the fill state, so OnCellPainting draws no fill rectangle.
    ''' </summary>
    Private Sub ResetAutoFill()
        m_AutoFillMultipleCells = False
        m_AutoFillRowStartIndex = -1
        m_AutoFillColumnStartIndex = -1
        m_AutoFillRowEndIndex = -1
        m_AutoFillColumnEndIndex = -1
        m_AutoFillColumnStartIndex2 = -1
        m_AutoFillRowStartIndex2 = -1
    End Sub
    ''' <summary>
    ''' Drag coordinates are in screen space, so they go through PointToClient before hit-testing.
    ''' When the pointer is outside any cell, the end indexes keep their last values.
    ''' </summary>
    Protected Overrides Sub OnDragOver(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        On Error Resume Next
        'invalidate our grid to redraw the rectangle
        If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 Then
            drgevent.Effect = DragDropEffects.Copy
            Dim senderGrid As Grid = Me
            Dim dgvPoint As Point = senderGrid.PointToClient(New Point(drgevent.X, drgevent.Y))
            Dim m_currentMouseOverColumn As Integer = HitTest(dgvPoint.X, dgvPoint.Y).ColumnIndex
            Dim m_currentMouseOverRow As Integer = HitTest(dgvPoint.X, dgvPoint.Y).RowIndex

            If m_currentMouseOverColumn <> -1 AndAlso m_currentMouseOverRow <> -1 Then
                ' The last row is never a fill end; with the pointer over it, the row above counts
                ' instead.
                If m_currentMouseOverRow = RowCount - 1 Then
                    m_currentMouseOverRow = m_currentMouseOverRow - 1

                End If
                If Not m_AutoFillMultipleCells Then
                    m_AutoFillColumnEndIndex = m_currentMouseOverColumn
                    m_AutoFillRowEndIndex = m_currentMouseOverRow
                Else
                    m_AutoFillColumnEndIndex = m_currentMouseOverColumn
                    m_AutoFillRowEndIndex = m_currentMouseOverRow
                    If m_currentMouseOverColumn > m_AutoFillColumnStartIndex2 OrElse m_currentMouseOverColumn < m_AutoFillColumnStartIndex Then
                        m_AutoFillRowEndIndex = m_AutoFillRowStartIndex2
                    ElseIf m_currentMouseOverRow > m_AutoFillRowStartIndex2 OrElse m_currentMouseOverColumn < m_AutoFillRowStartIndex Then
                        m_AutoFillColumnEndIndex = m_AutoFillColumnStartIndex2
                    End If
                    If m_currentMouseOverRow >= m_AutoFillRowStartIndex AndAlso m_currentMouseOverRow <= m_AutoFillRowStartIndex2 Then
                        m_AutoFillRowEndIndex = m_AutoFillRowStartIndex2
                    End If
                    If m_currentMouseOverColumn >= m_AutoFillColumnStartIndex AndAlso m_currentMouseOverColumn <= m_AutoFillColumnStartIndex2 Then
                        m_AutoFillColumnEndIndex = m_AutoFillColumnStartIndex2
                    End If
                End If
            End If
            Me.Invalidate()
        End If
        MyBase.OnDragOver(drgevent)
    End Sub
    ''' <summary>
    ''' Single source: writes the source value into every cell of the rectangle between source and
    ''' end, in any drag direction, except the source itself. Read-only cells are skipped, and a
    ''' value that cannot convert to a cell's type leaves that cell unchanged.
    ''' </summary>
    Protected Overrides Sub OnDragDrop(ByVal drgevent As DragEventArgs)
        If Not m_AutoFillMultipleCells Then
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                Dim fillValue As Object = Me.Item(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex).Value
                Dim columnStartIndex As Integer, rowStartIndex As Integer, columnEndIndex As Integer, rowEndIndex As Integer
                ' Orders the corners. Example: the source at column 3, row 1 dragged to column 1,
                ' row 4 fills columns 1 to 3 of rows 1 to 4, which is eleven cells besides the
                ' source.
                If m_AutoFillColumnStartIndex > m_AutoFillColumnEndIndex Then
                    columnStartIndex = m_AutoFillColumnEndIndex
                    columnEndIndex = m_AutoFillColumnStartIndex
                Else
                    columnStartIndex = m_AutoFillColumnStartIndex
                    columnEndIndex = m_AutoFillColumnEndIndex
                End If
                If m_AutoFillRowStartIndex > m_AutoFillRowEndIndex Then
                    rowStartIndex = m_AutoFillRowEndIndex
                    rowEndIndex = m_AutoFillRowStartIndex
                Else
                    rowStartIndex = m_AutoFillRowStartIndex
                    rowEndIndex = m_AutoFillRowEndIndex
                End If
                For rowIdx As Integer = rowStartIndex To rowEndIndex
                    For col As Integer = columnStartIndex To columnEndIndex
                        If Not (rowIdx = m_AutoFillRowStartIndex AndAlso col = m_AutoFillColumnStartIndex) Then
                            Try
                                If Not Item(col, rowIdx).ReadOnly Then
                                    Item(col, rowIdx).Value = Convert.ChangeType(fillValue, Item(col, rowIdx).ValueType)
                                End If
                            Catch
                            End Try
                        End If
                    Next
                Next
            End If
        Else
            ' Block source: only the first matching direction runs, tested in the order down, up,
            ' right, left. The block repeats as a pattern: dem walks its rows or columns and wraps
            ' to 0 after count_dudoannhan of them.
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                If (m_AutoFillRowEndIndex > m_AutoFillRowStartIndex2) Then

                    Dim dem As Integer
                    Dim count_dudoannhan As Integer = m_AutoFillRowStartIndex2 - m_AutoFillRowStartIndex + 1
                    dem = 0
                    ' Example: source rows 2 to 4 dragged to row 9 fill rows 5, 6 and 7 from rows
                    ' 2, 3 and 4, and rows 8 and 9 from rows 2 and 3, across the source columns.
                    For rowIdx As Integer = m_AutoFillRowStartIndex2 + 1 To m_AutoFillRowEndIndex
                        For col As Integer = m_AutoFillColumnStartIndex To m_AutoFillColumnStartIndex2
                            Dim tmp As Object = Item(col, m_AutoFillRowStartIndex + dem).Value
                            Try
                                If Not Item(col, rowIdx).ReadOnly Then
                                    Item(col, rowIdx).Value = Convert.ChangeType(tmp, Item(col, rowIdx).ValueType)
                                End If
                            Catch
                            End Try
                        Next
                        dem = dem + 1
                        If dem >= count_dudoannhan Then
                            dem = 0
                        End If
                    Next
                ElseIf (m_AutoFillRowEndIndex < m_AutoFillRowStartIndex) Then
                    Dim dem As Integer
                    Dim count_dudoannhan As Integer = m_AutoFillRowStartIndex2 - m_AutoFillRowStartIndex + 1
                    dem = 0
                    ' An upward fill takes source rows from the bottom: source rows 2 to 4 dragged
                    ' to row 0 give row 1 from row 4 and row 0 from row 3.
                    For rowIdx As Integer = m_AutoFillRowStartIndex - 1 To m_AutoFillRowEndIndex Step -1
                        For col As Integer = m_AutoFillColumnStartIndex To m_AutoFillColumnStartIndex2
                            Dim tmp As Object = Item(col, m_AutoFillRowStartIndex2 - dem).Value
                            Try
                                If Not Item(col, rowIdx).ReadOnly Then
                                    Item(col, rowIdx).Value = Convert.ChangeType(tmp, Item(col, rowIdx).ValueType)
                                End If
                            Catch
                            End Try
                        Next
                        dem = dem + 1
                        If dem >= count_dudoannhan Then
                            dem = 0
                        End If
                    Next
                ElseIf (m_AutoFillColumnEndIndex > m_AutoFillColumnStartIndex2) Then
                    Dim dem As Integer
                    Dim count_dudoannhan As Integer = m_AutoFillColumnStartIndex2 - m_AutoFillColumnStartIndex + 1
                    dem = 0
                    ' Here rowIdx walks columns and col walks rows. Item takes the column first,
                    ' so Item(rowIdx, col) is column rowIdx of row col. Source columns repeat from
                    ' left to right.
                    For rowIdx As Integer = m_AutoFillColumnStartIndex2 + 1 To m_AutoFillColumnEndIndex
                        For col As Integer = m_AutoFillRowStartIndex To m_AutoFillRowStartIndex2
                            Dim tmp As Object = Item(m_AutoFillColumnStartIndex + dem, col).Value
                            Try
                                If Not Item(rowIdx, col).ReadOnly Then
                                    Item(rowIdx, col).Value = Convert.ChangeType(tmp, Item(rowIdx, col).ValueType)
                                End If
                            Catch
                            End Try
                        Next
                        dem = dem + 1
                        If dem >= count_dudoannhan Then
                            dem = 0
                        End If
                    Next
                ElseIf (m_AutoFillColumnEndIndex < m_AutoFillColumnStartIndex) Then
                    Dim dem As Integer
                    Dim count_dudoannhan As Integer = m_AutoFillColumnStartIndex2 - m_AutoFillColumnStartIndex + 1
                    dem = 0
                    ' Leftward fill: target columns run from one left of the source down to the
                    ' end, and source columns are taken from the right edge leftward.
                    For rowIdx As Integer = m_AutoFillColumnStartIndex - 1 To m_AutoFillColumnEndIndex Step -1
                        For col As Integer = m_AutoFillRowStartIndex To m_AutoFillRowStartIndex2
                            Dim tmp As Object = Item(m_AutoFillColumnStartIndex2 - dem, col).Value
                            Try
                                If Not Item(rowIdx, col).ReadOnly Then
                                    Item(rowIdx, col).Value = Convert.ChangeType(tmp, Item(rowIdx, col).ValueType)
                                End If
                            Catch
                            End Try
                        Next
                        dem = dem + 1
                        If dem >= count_dudoannhan Then
                            dem = 0
                        End If
                    Next


                End If
            End If

        End If

        'reset our control state
        ' State is cleared before Invalidate, so the repaint drops the rectangle. EndEdit then
        ' commits any open edit.
        ResetAutoFill()
        'invalidate the grid to remove the fill rectangle
        Me.Invalidate()
        Me.EndEdit()
        MyBase.OnDragDrop(drgevent)
    End Sub
    ''' <summary>
    ''' Draws the fill boxes for each cell being painted, before the base handler runs. The red
    ''' 1-pixel box spans the display rectangles of the source corner and the end cell. The blue
    ''' 2-pixel box marks the source cell, or in block mode the whole source block.
    ''' </summary>
    Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
        If Not m_AutoFillMultipleCells Then
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                Dim pen As New System.Drawing.Pen(Drawing.Color.Red, 1)
                Dim pen1 As New System.Drawing.Pen(Drawing.Color.Blue, 2)
                Dim startCellDisplayRect As Drawing.Rectangle = GetCellDisplayRectangle(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex, False)
                Dim rect1 As Drawing.Rectangle = GetCellDisplayRectangle(m_AutoFillColumnEndIndex, m_AutoFillRowEndIndex, False)
                Dim cellwidth As Integer, cellheight As Integer, x0 As Integer, y0 As Integer
                ' The box runs from the left edge of the leftmost cell to the right edge of the
                ' other. Example: source at X 100, end at X 200 with width 60 gives x0 100 and
                ' width 160. Source at X 200 with width 60 and end at X 100 gives the same result.
                If rect1.X > startCellDisplayRect.X Then
                    cellwidth = rect1.X - startCellDisplayRect.X + rect1.Width
                    x0 = startCellDisplayRect.X
                Else
                    cellwidth = startCellDisplayRect.X - rect1.X + startCellDisplayRect.Width
                    x0 = rect1.X
                End If
                If rect1.Y > startCellDisplayRect.Y Then
                    cellheight = rect1.Y - startCellDisplayRect.Y + rect1.Height
                    y0 = startCellDisplayRect.Y
                Else
                    cellheight = startCellDisplayRect.Y - rect1.Y + startCellDisplayRect.Height
                    y0 = rect1.Y
                End If
                Dim rectf As New Rectangle(x0, y0, cellwidth, cellheight)

                e.Graphics.DrawRectangle(pen, rectf)
                e.Graphics.DrawRectangle(pen1, startCellDisplayRect)
                ' Both pens are created for each painted cell and disposed right after drawing.
                pen.Dispose()
                pen1.Dispose()
            End If
        Else
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                Dim pen As New System.Drawing.Pen(Drawing.Color.Red, 1)
                Dim pen1 As New System.Drawing.Pen(Drawing.Color.Blue, 2)
                Dim startCellDisplayRect As Drawing.Rectangle = GetCellDisplayRectangle(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex, False)
                Dim startCellDisplayRect2 As Drawing.Rectangle = GetCellDisplayRectangle(m_AutoFillColumnStartIndex2, m_AutoFillRowStartIndex2, False)
                Dim rect1 As Drawing.Rectangle = GetCellDisplayRectangle(m_AutoFillColumnEndIndex, m_AutoFillRowEndIndex, False)
                Dim cellwidth As Integer, cellheight As Integer, x0 As Integer, y0 As Integer
                If rect1.X > startCellDisplayRect.X Then
                    cellwidth = rect1.X - startCellDisplayRect.X + rect1.Width
                    x0 = startCellDisplayRect.X
                Else
                    cellwidth = startCellDisplayRect.X - rect1.X + startCellDisplayRect.Width
                    x0 = rect1.X
                End If
                If rect1.Y > startCellDisplayRect.Y Then
                    cellheight = rect1.Y - startCellDisplayRect.Y + rect1.Height
                    y0 = startCellDisplayRect.Y
                Else
                    cellheight = startCellDisplayRect.Y - rect1.Y + startCellDisplayRect.Height
                    y0 = rect1.Y
                End If
                Dim rectf As New Rectangle(x0, y0, cellwidth, cellheight)

                e.Graphics.DrawRectangle(pen, rectf)
                ' The blue block box runs from the top-left of the Start corner to the
                ' bottom-right of the Start2 corner.
                e.Graphics.DrawRectangle(pen1, New Rectangle(startCellDisplayRect.X, startCellDisplayRect.Y, startCellDisplayRect2.X - startCellDisplayRect.X + startCellDisplayRect2.Width, startCellDisplayRect2.Y - startCellDisplayRect.Y + startCellDisplayRect2.Height))
                pen.Dispose()
                pen1.Dispose()
            End If
        End If

        MyBase.OnCellPainting(e)
    End Sub

#End Region

End Class
