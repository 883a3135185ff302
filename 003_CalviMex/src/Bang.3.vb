' Wraps an inner DataGridView named Grid in a user control, so a host works with the control while
' the grid does the work. Grid events are raised again with the control as sender. Nearly every
' property and method forwards straight to Grid and keeps no copy. The one stored value, AutoText,
' decides which auto-text items the context menu hides when it opens. The menu handlers act on
' Grid directly: inserting and deleting rows renumber column 0 from 1, copy and paste move
' tab-separated text through the clipboard from the current cell, and find-next scans forward from
' the cell after the current one, taking its search text and match mode from frmGridReplace.
Partial Public Class Bang
    Inherits System.Windows.Forms.UserControl

#Region "Events"

    ''' <summary>
    ''' Each handler in this region raises the control's own event with Me as sender, so subscribers
    ''' see this control rather than the inner grid, and it passes the grid's argument object on
    ''' unchanged.
    ''' </summary>
    Private Sub Grid_TabStopChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.TabStopChanged
        RaiseEvent GridTabStopChanged(Me, e)
    End Sub

    Private Sub Grid_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles Grid.UserAddedRow
        RaiseEvent UserAddedRow(Me, e)
    End Sub

    Private Sub Grid_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles Grid.UserDeletedRow
        RaiseEvent UserDeletedRow(Me, e)
    End Sub

    ''' <summary>
    ''' The same cancel-args object reaches the subscriber, so a subscriber that sets e.Cancel to
    ''' True stops the grid from deleting the row once this handler returns.
    ''' </summary>
    Private Sub Grid_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles Grid.UserDeletingRow
        RaiseEvent UserDeletingRow(Me, e)
    End Sub

    Private Sub Grid_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid.VisibleChanged
        RaiseEvent GridVisibleChanged(Me, e)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' From here on, a property's getter reads the matching Grid property and its setter writes it,
    ''' with no local copy, so a value set on Grid directly shows up here too and the grid's own
    ''' range checks and exceptions apply unchanged.
    ''' </summary>
    Public Overridable Shadows Property AllowUserToAddRows() As Boolean
        Get
            Return Grid.AllowUserToAddRows
        End Get
        Set(ByVal value As Boolean)
            Grid.AllowUserToAddRows = value
        End Set
    End Property

    Public Overridable Shadows Property AllowUserToDeleteRows() As Boolean
        Get
            Return Grid.AllowUserToDeleteRows
        End Get
        Set(ByVal value As Boolean)
            Grid.AllowUserToDeleteRows = value
        End Set
    End Property

    Public Overridable Shadows Property AllowUserToOrderColumns() As Boolean
        Get
            Return Grid.AllowUserToOrderColumns
        End Get
        Set(ByVal value As Boolean)
            Grid.AllowUserToOrderColumns = value
        End Set
    End Property

    Public Overridable Shadows Property AllowUserToResizeRows() As Boolean
        Get
            Return Grid.AllowUserToResizeRows
        End Get
        Set(ByVal value As Boolean)
            Grid.AllowUserToResizeRows = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike its neighbours this is a plain field, not a view of Grid; ContextMenuStrip1_Opening
    ''' reads it each time the menu opens to choose which auto-text items to hide.
    ''' </summary>
    Public Overridable Shadows Property AutoText() As Int32
        Get
            Return m_AutoText
        End Get
        Set(ByVal Value As Int32)
            m_AutoText = Value
        End Set
    End Property

    Public Overridable Shadows Property AlternatingRowsDefaultCellStyle() As DataGridViewCellStyle
        Get
            Return Grid.AlternatingRowsDefaultCellStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCellStyle)
            Grid.AlternatingRowsDefaultCellStyle = value
        End Set
    End Property

    Public Overridable Shadows Property AutoGenerateColumns() As Boolean
        Get
            Return Grid.AutoGenerateColumns
        End Get
        Set(ByVal value As Boolean)
            Grid.AutoGenerateColumns = value
        End Set
    End Property

    Public Overridable Shadows Property AutoSizeColumnsMode() As DataGridViewAutoSizeColumnsMode
        Get
            Return Grid.AutoSizeColumnsMode
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewAutoSizeColumnsMode)
            Grid.AutoSizeColumnsMode = value
        End Set
    End Property


    Public Overridable Shadows Property AutoSizeRowsMode() As DataGridViewAutoSizeRowsMode
        Get
            Return Grid.AutoSizeRowsMode
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewAutoSizeRowsMode)
            Grid.AutoSizeRowsMode = value
        End Set
    End Property

    Public Overridable Shadows Property BackgroundColor() As Color
        Get
            Return Grid.BackgroundColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Grid.BackgroundColor = value
        End Set
    End Property

    Public Overridable Shadows Property CellBorderStyle() As DataGridViewCellBorderStyle
        Get
            Return Grid.CellBorderStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCellBorderStyle)
            Grid.CellBorderStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this makes the grid add or remove columns to reach the count; the numbering in
    ''' column 0 and the cursor moves in Clear and Label1_Click need enough columns to exist.
    ''' </summary>
    Public Overridable Shadows Property ColumnCount() As Int32
        Get
            Return Grid.ColumnCount
        End Get
        Set(ByVal value As Int32)
            Grid.ColumnCount = value
        End Set
    End Property

    Public Overridable Shadows Property ColumnHeadersBorderStyle() As DataGridViewHeaderBorderStyle
        Get
            Return Grid.ColumnHeadersBorderStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewHeaderBorderStyle)
            Grid.ColumnHeadersBorderStyle = value
        End Set
    End Property

    Public Overridable Shadows Property ColumnHeadersDefaultCellStyle() As DataGridViewCellStyle
        Get
            Return Grid.ColumnHeadersDefaultCellStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCellStyle)
            Grid.ColumnHeadersDefaultCellStyle = value
        End Set
    End Property

    Public Overridable Shadows Property ColumnHeadersHeight() As Int32
        Get
            Return Grid.ColumnHeadersHeight
        End Get
        Set(ByVal value As Int32)
            Grid.ColumnHeadersHeight = value
        End Set
    End Property

    Public Overridable Shadows Property ColumnHeadersHeightSizeMode() As DataGridViewColumnHeadersHeightSizeMode
        Get
            Return Grid.ColumnHeadersHeightSizeMode
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewColumnHeadersHeightSizeMode)
            Grid.ColumnHeadersHeightSizeMode = value
        End Set
    End Property

    Public Overridable Shadows Property ColumnHeadersVisible() As Boolean
        Get
            Return Grid.ColumnHeadersVisible
        End Get
        Set(ByVal value As Boolean)
            Grid.ColumnHeadersVisible = value
        End Set
    End Property

    ''' <summary>
    ''' The live column collection of Grid is returned, so adding or removing columns through it
    ''' changes the grid at once.
    ''' </summary>
    Public ReadOnly Shadows Property Columns() As DataGridViewColumnCollection
        Get
            Return Grid.Columns
        End Get
    End Property

    Public Overridable Shadows Property CurrentCell() As DataGridViewCell
        Get
            Return Grid.CurrentCell
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCell)
            Grid.CurrentCell = value
        End Set
    End Property

    ''' <summary>
    ''' X is the column index and Y the row index, and both are -1 when the grid has no current
    ''' cell.
    ''' </summary>
    Public ReadOnly Overridable Shadows Property CurrentCellAddress() As Point
        Get
            Return Grid.CurrentCellAddress
        End Get
    End Property

    Public ReadOnly Overridable Shadows Property CurrentRow() As DataGridViewRow
        Get
            Return Grid.CurrentRow
        End Get
    End Property

    Public Overridable Shadows Property DefaultCellStyle() As DataGridViewCellStyle
        Get
            Return Grid.DefaultCellStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCellStyle)
            Grid.DefaultCellStyle = value
        End Set
    End Property

    Public Overridable Shadows Property EditMode() As DataGridViewEditMode
        Get
            Return Grid.EditMode
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewEditMode)
            Grid.EditMode = value
        End Set
    End Property

    Public Overridable Shadows Property EnableHeadersVisualStyles() As Boolean
        Get
            Return Grid.EnableHeadersVisualStyles
        End Get
        Set(ByVal value As Boolean)
            Grid.EnableHeadersVisualStyles = value
        End Set
    End Property

    Public ReadOnly Overridable Shadows Property FirstDisplayedScrollingColumnHiddenWidth() As Int32
        Get
            Return Grid.FirstDisplayedScrollingColumnHiddenWidth
        End Get
    End Property

    Public Overridable Shadows Property FirstDisplayedScrollingColumnIndex() As Int32
        Get
            Return Grid.FirstDisplayedScrollingColumnIndex
        End Get
        Set(ByVal value As Int32)
            Grid.FirstDisplayedScrollingColumnIndex = value
        End Set
    End Property

    Public Overridable Shadows Property FirstDisplayedScrollingRowIndex() As Int32
        Get
            Return Grid.FirstDisplayedScrollingRowIndex
        End Get
        Set(ByVal value As Int32)
            Grid.FirstDisplayedScrollingRowIndex = value
        End Set
    End Property

    Public Overridable Shadows Property GridColor As Color
        Get
            Return Grid.GridColor
        End Get
        Set(ByVal value As Color)
            Grid.GridColor = value
        End Set
    End Property


    'Read Only
    Public ReadOnly Overridable Property IsCurrentCellDirty() As Boolean
        Get
            Return Grid.IsCurrentCellDirty
        End Get
    End Property

    Public ReadOnly Overridable Shadows Property IsCurrentCellInEditMode() As Boolean
        Get
            Return Grid.IsCurrentCellInEditMode
        End Get
    End Property

    Public ReadOnly Overridable Shadows Property IsCurrentRowDirty() As Boolean
        Get
            Return Grid.IsCurrentRowDirty
        End Get
    End Property

    ''' <summary>
    ''' The default property takes the column first and the row second, like DataGridView.Item, so
    ''' bang(2, 1) is the third column of the second row.
    ''' </summary>
    Default Public Property Cell(ByVal ColumnIndex As Integer, ByVal RowIndex As Integer) As DataGridViewCell
        Get
            Return Grid.Item(ColumnIndex, RowIndex)
        End Get
        Set(ByVal value As DataGridViewCell)
            Grid.Item(ColumnIndex, RowIndex) = value
        End Set
    End Property


    Public Overridable Shadows Property MultiSelect() As Boolean
        Get
            Return Grid.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            Grid.MultiSelect = value
        End Set
    End Property

    ''' <summary>
    ''' This is -1 when the grid shows no row for new entries, which is the case when
    ''' AllowUserToAddRows is False.
    ''' </summary>
    Public ReadOnly Overridable Shadows Property NewRowIndex() As Int32
        Get
            Return Grid.NewRowIndex
        End Get
    End Property

    ''' <summary>
    ''' Setting this adds or removes rows at the end to reach the count; Clear relies on this to
    ''' drop every row and then start one fresh row.
    ''' </summary>
    Public Overridable Shadows Property RowCount() As Int32
        Get
            Return Grid.RowCount
        End Get
        Set(ByVal value As Int32)
            Grid.RowCount = value
        End Set
    End Property

    Public Overridable Shadows Property RowHeadersBorderStyle() As DataGridViewHeaderBorderStyle
        Get
            Return Grid.RowHeadersBorderStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewHeaderBorderStyle)
            Grid.RowHeadersBorderStyle = value
        End Set
    End Property

    Public Overridable Shadows Property RowHeadersDefaultCellStyle() As DataGridViewCellStyle
        Get
            Return Grid.RowHeadersDefaultCellStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCellStyle)
            Grid.RowHeadersDefaultCellStyle = value
        End Set
    End Property

    Public Overridable Shadows Property RowHeadersVisible() As Boolean
        Get
            Return Grid.RowHeadersVisible
        End Get
        Set(ByVal value As Boolean)
            Grid.RowHeadersVisible = value
        End Set
    End Property

    Public Overridable Shadows Property RowHeadersWidth() As Int32
        Get
            Return Grid.RowHeadersWidth
        End Get
        Set(ByVal value As Int32)
            Grid.RowHeadersWidth = value
        End Set
    End Property

    Public Overridable Shadows Property RowHeadersWidthSizeMode() As DataGridViewRowHeadersWidthSizeMode
        Get
            Return Grid.RowHeadersWidthSizeMode
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewRowHeadersWidthSizeMode)
            Grid.RowHeadersWidthSizeMode = value
        End Set
    End Property

    Public ReadOnly Overridable Shadows Property Rows() As DataGridViewRowCollection
        Get
            Return Grid.Rows
        End Get
    End Property


    Public Overridable Shadows Property RowsDefaultCellStyle() As DataGridViewCellStyle
        Get
            Return Grid.RowsDefaultCellStyle
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewCellStyle)
            Grid.RowsDefaultCellStyle = value
        End Set
    End Property

    Public Overridable Shadows Property RowTemplate() As DataGridViewRow
        Get
            Return Grid.RowTemplate
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewRow)
            Grid.RowTemplate = value
        End Set
    End Property

    Public ReadOnly Overridable Shadows Property SelectedCells() As DataGridViewSelectedCellCollection
        Get
            Return Grid.SelectedCells
        End Get
    End Property

    Public ReadOnly Overridable Shadows Property SelectedColumns() As DataGridViewSelectedColumnCollection
        Get
            Return Grid.SelectedColumns
        End Get
    End Property

    Public ReadOnly Overridable Shadows Property SelectedRows() As DataGridViewSelectedRowCollection
        Get
            Return Grid.SelectedRows
        End Get
    End Property

    Public Overridable Shadows Property SelectionMode() As DataGridViewSelectionMode
        Get
            Return Grid.SelectionMode
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewSelectionMode)
            Grid.SelectionMode = value
        End Set
    End Property


    Public Overridable Shadows Property ShowCellErrors() As Boolean
        Get
            Return Grid.ShowCellErrors
        End Get
        Set(ByVal value As Boolean)
            Grid.ShowCellErrors = value
        End Set
    End Property

    Public Overridable Shadows Property ShowCellToolTips() As Boolean
        Get
            Return Grid.ShowCellToolTips
        End Get
        Set(ByVal value As Boolean)
            Grid.ShowCellToolTips = value
        End Set
    End Property

    Public Overridable Shadows Property ShowRowErrors() As Boolean
        Get
            Return Grid.ShowRowErrors
        End Get
        Set(ByVal value As Boolean)
            Grid.ShowRowErrors = value
        End Set
    End Property

    ''' <summary>
    ''' This is Nothing while the grid is not sorted by any column.
    ''' </summary>
    Public ReadOnly Overridable Shadows Property SortedColumn() As DataGridViewColumn
        Get
            Return Grid.SortedColumn
        End Get
    End Property

    Public Overridable Shadows Property StandardTab() As Boolean
        Get
            Return Grid.StandardTab
        End Get
        Set(ByVal value As Boolean)
            Grid.StandardTab = value
        End Set
    End Property

    Public Overridable Shadows Property TopLeftHeaderCell() As DataGridViewHeaderCell
        Get
            Return Grid.TopLeftHeaderCell
        End Get
        Set(ByVal value As Windows.Forms.DataGridViewHeaderCell)
            Grid.TopLeftHeaderCell = value
        End Set
    End Property

#End Region

#Region "Methods"

    Public Function AreAllCellsSelected(ByVal includeInvisibleCells As Boolean) As Boolean
        Return Grid.AreAllCellsSelected(includeInvisibleCells)
    End Function

    Public Overridable Shadows Function AdjustColumnHeaderBorderStyle(ByVal dataGridViewAdvancedBorderStyleInput As DataGridViewAdvancedBorderStyle, ByVal dataGridViewAdvancedBorderStylePlaceholder As DataGridViewAdvancedBorderStyle, ByVal isFirstDisplayedColumn As Boolean, ByVal isLastVisibleColumn As Boolean) As DataGridViewAdvancedBorderStyle
        Return Grid.AdjustColumnHeaderBorderStyle(dataGridViewAdvancedBorderStyleInput, dataGridViewAdvancedBorderStylePlaceholder, isFirstDisplayedColumn, isLastVisibleColumn)
    End Function

    Public Overridable Shadows Sub AutoResizeColumn(ByVal columnIndex As Integer, ByVal autoSizeColumnMode As DataGridViewAutoSizeColumnMode)
        Grid.AutoResizeColumn(columnIndex, autoSizeColumnMode)
    End Sub


    Public Overridable Shadows Sub AutoResizeColumnHeadersHeight(ByVal columnIndex As Integer)
        Grid.AutoResizeColumnHeadersHeight(columnIndex)
    End Sub


    Public Overridable Shadows Sub AutoResizeColumns(ByVal AutoSizeColumnsMode As DataGridViewAutoSizeColumnsMode)
        Grid.AutoResizeColumns(AutoSizeColumnsMode)
    End Sub

    Public Overridable Shadows Sub AutoResizeRow(ByVal rowIndex As Integer)
        Grid.AutoResizeRow(rowIndex)
    End Sub


    Public Overridable Shadows Sub AutoResizeRowHeadersWidth(ByVal rowHeadersWidthSizeMode As DataGridViewRowHeadersWidthSizeMode)
        Grid.AutoResizeRowHeadersWidth(rowHeadersWidthSizeMode)
    End Sub

    ''' <summary>
    ''' Resets the grid to one row. Dropping to zero rows and then asking for one leaves a single
    ''' fresh row. Column 0 of that row is set to the integer 1, which starts the numbering that the
    ''' insert and delete handlers keep up. The cursor then goes to column 1 of row 0, so the grid
    ''' needs at least two columns.
    ''' </summary>
    Public Overridable Shadows Sub Clear()
        Grid.RowCount = 0
        Grid.RowCount = 1
        Grid.Rows(0).Cells(0).Value = 1
        Grid.CurrentCell = Grid(1, 0)
    End Sub


#End Region

#Region "Menus"
#Region "AutoText"
    ''' <summary>
    ''' Only the value of AutoText picks the outcome, for example 2 hides mnuCot1 and mnuCot123 but
    ''' leaves mnuCot12 and mnuDoannoitiep. Any value other than 0 to 3 hides nothing. This handler
    ''' only ever sets Visible to False and never sets it back, so an item it hides stays hidden on
    ''' later openings even after AutoText changes.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If AutoText = 0 Then mnuAutotext.Visible = False
        If AutoText = 1 Then
            mnuCot12.Visible = False
            mnuCot123.Visible = False
            mnuDoannoitiep.Visible = False
        End If
        If AutoText = 2 Then
            mnuCot1.Visible = False
            mnuCot123.Visible = False
        End If
        If AutoText = 3 Then
            mnuCot1.Visible = False
            mnuCot12.Visible = False
            mnuDoannoitiep.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Each click flips the check mark, and a checked mnuCot1 sets AutoTextStyle to 1 and copies
    ''' the text of mnuTentudong into mdString.Tentudong; unchecking sets AutoTextStyle to 0.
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

    ''' <summary>
    ''' Works like mnuCot1_Click with style 2. The check marks are not made exclusive here, so
    ''' AutoTextStyle follows the item clicked last. For example, checking mnuCot1 and then mnuCot12
    ''' leaves both checked with style 2, and unchecking mnuCot1 afterwards sets style 0.
    ''' </summary>
    Private Sub mnuCot12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCot12.Click
        mnuCot12.Checked = Not mnuCot12.Checked
        If mnuCot12.Checked Then
            AutoTextStyle = 2
            mdString.Tentudong = mnuTentudong.Text
        Else
            AutoTextStyle = 0
        End If

    End Sub

    ''' <summary>
    ''' Works like mnuCot1_Click with style 3, and it copies mnuTentudong's text as well.
    ''' </summary>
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
    ''' Sets style 4 when checked, but unlike the three column items it leaves mdString.Tentudong as
    ''' it was.
    ''' </summary>
    Private Sub mnuDoannoitep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDoannoitiep.Click
        mnuDoannoitiep.Checked = Not mnuDoannoitiep.Checked
        If mnuDoannoitiep.Checked Then
            AutoTextStyle = 4
        Else
            AutoTextStyle = 0
        End If

    End Sub

    ''' <summary>
    ''' Only the check mark changes here; nothing in this handler reads or stores the new state.
    ''' </summary>
    Private Sub mnuAutoUcase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoUcase.Click
        mnuAutoUcase.Checked = Not mnuAutoUcase.Checked
    End Sub

    Private Sub mnuF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuF2.Click
        mnuF2.Checked = Not mnuF2.Checked
    End Sub

#End Region

    ''' <summary>
    ''' The new row goes in at the current row's index with "" in its first cell, so the current row
    ''' and all rows below move down by one. Every row's column 0 is then rewritten as the text of
    ''' its position. For example, inserting at index 2 of 5 rows gives 6 rows numbered "1" to "6".
    ''' There must be a current row when this runs.
    ''' </summary>
    Private Sub mnuInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertRow.Click
        Dim i As Integer
        Grid.Rows.Insert(Grid.CurrentRow.Index, "")
        For i = 0 To Grid.RowCount - 1
            Grid.Item(0, i).Value = CStr(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' Removes the current row only while more than one row exists and the current row is not the
    ''' grid's row for new entries. Rows below it move up, and column 0 is renumbered the same way
    ''' as after an insert, so deleting the second of 4 rows leaves "1", "2", "3".
    ''' </summary>
    Private Sub mnuDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteRow.Click
        Dim i As Integer
        If Grid.RowCount > 1 AndAlso Not Grid.CurrentRow.IsNewRow Then
            Grid.Rows.RemoveAt(Grid.CurrentRow.Index)
            For i = 0 To Grid.RowCount - 1
                Grid.Item(0, i).Value = CStr(i + 1)
            Next
        End If
    End Sub

    Private Sub mnuCutData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCutData.Click
    End Sub

    ''' <summary>
    ''' The clipboard is cleared before anything is copied, so with no selected cells it ends up
    ''' empty rather than holding older data. Header text is left out of the copied content.
    ''' </summary>
    Private Sub mnuCopyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyData.Click
        Clipboard.Clear()
        Grid.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        If Grid.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
            Clipboard.SetDataObject(Grid.GetClipboardContent)

        End If
    End Sub

    Private Sub mnuPasteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasteData.Click
        Dim clipboardText As String = Clipboard.GetText()
        ' Rows are split on line feed, after each CR/LF pair has been reduced to a line feed, so
        ' no carriage return is left at the end of a row's last value.
        Dim pasteRows() As String = clipboardText.Replace(ControlChars.CrLf, ControlChars.Lf).Split(ControlChars.Lf)
        Dim arrValues As String()
        Dim pasteRow As String
        ' Pasting starts at the current cell, which must exist. Each clipboard line fills the next
        ' row and each tab-separated field fills the next column.
        Dim currentRow As Integer = Grid.CurrentCell.RowIndex
        Dim currentColumn As Integer = Grid.CurrentCell.ColumnIndex
        Dim c As Integer
        For Each pasteRow In pasteRows
            ' The paste stops completely at the first empty line or once it passes the last row,
            ' and it never adds rows. So the empty string after a trailing line break ends it
            ' quietly, and so does a blank line in the middle of the text.
            If currentRow < Grid.RowCount AndAlso pasteRow.Length > 0 Then
                arrValues = pasteRow.Split(ControlChars.Tab)
                For c = 0 To arrValues.GetLength(0) - 1
                    ' Fields that fall beyond the last column are dropped for that row only. For
                    ' example, 3 fields pasted at column 4 of a 6-column grid fill columns 4 and 5
                    ' and drop the third.
                    If (currentColumn + c) < Grid.ColumnCount Then
                        ' Each field is converted to the target cell's ValueType. A field that
                        ' cannot be converted throws, and the cells already written stay as they
                        ' are.
                        Grid.Item(currentColumn + c, currentRow).Value = _
                             Convert.ChangeType(arrValues(c), Grid(currentColumn + c, currentRow).ValueType)
                    Else
                        Exit For
                    End If
                Next
                currentRow += 1
            Else
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes the search term from frmGridReplace. If its box is empty, the box is filled with the
    ''' current cell's value and the form is shown modally, and whatever text is left when it closes
    ''' is used. An empty term after that does nothing.
    ''' </summary>
    Private Sub mnuFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindNext.Click
        Dim SearchTerm As String
        Dim FindRow, FindCol, EndRow, endcol As Integer
        Dim Trip As Boolean = False
        If Not frmGridReplace.txtSearchTerm.Text = "" Then
            SearchTerm = frmGridReplace.txtSearchTerm.Text
        Else
            frmGridReplace.txtSearchTerm.Text = Convert.ToString(Grid(Grid.CurrentCell.ColumnIndex, Grid.CurrentCell.RowIndex).Value)
            frmGridReplace.ShowDialog()
            SearchTerm = frmGridReplace.txtSearchTerm.Text
        End If

        If Not SearchTerm = "" Then
            FindRow = Grid.CurrentCell.RowIndex
            FindCol = Grid.CurrentCell.ColumnIndex

            ' The scan starts one cell past the current one. For example, with 3 columns and the
            ' cursor at column 2 of row 4, it starts at column 0 of row 5. On the last row it
            ' stays on that row and starts from column 0, and it never wraps back to the top.
            If Grid.CurrentCell.ColumnIndex < Grid.ColumnCount - 1 Then
                FindCol = Grid.CurrentCell.ColumnIndex + 1
            Else
                FindCol = 0
                If FindRow < Grid.RowCount - 1 Then
                    FindRow = Grid.CurrentCell.RowIndex + 1
                End If
            End If

            ' The first row scanned starts at FindCol and every later row starts at column 0, so
            ' cells before the starting cell in its row are not searched.
            For EndRow = FindRow To Grid.RowCount - 1
                If EndRow = FindRow Then
                    For endcol = FindCol To Grid.ColumnCount - 1
                        ' With chkFindCell unchecked, a cell matches only if its whole text equals
                        ' the term by = comparison. Checked, InStr with vbTextCompare finds the
                        ' term anywhere in the text, ignoring case. Values are turned into text
                        ' with Convert.ToString, so a Nothing value becomes an empty string.
                        If frmGridReplace.chkFindCell.Checked = False Then
                            If Convert.ToString(Grid.Item(endcol, EndRow).Value) = SearchTerm Then
                                ' The first match becomes the current cell and the handler returns
                                ' at once, so at most one cell is found per click.
                                Grid.CurrentCell = Grid.Item(endcol, EndRow)
                                Trip = True
                                Exit Sub
                            End If
                        Else
                            If Not InStr(1, Convert.ToString(Grid.Item(endcol, EndRow).Value), SearchTerm, vbTextCompare) = 0 Then
                                Grid.CurrentCell = Grid.Item(endcol, EndRow)
                                Trip = True
                                Exit Sub
                            End If
                        End If
                    Next
                Else
                    For endcol = 0 To Grid.ColumnCount - 1
                        If frmGridReplace.chkFindCell.Checked = False Then
                            If Convert.ToString(Grid.Item(endcol, EndRow).Value) = SearchTerm Then
                                Grid.CurrentCell = Grid.Item(endcol, EndRow)
                                Trip = True
                                Exit Sub
                            End If
                        Else
                            If Not InStr(1, Convert.ToString(Grid.Item(endcol, EndRow).Value), SearchTerm, vbTextCompare) = 0 Then
                                Grid.CurrentCell = Grid.Item(endcol, EndRow)
                                Trip = True
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            Next
            ' Reached only when the scan finished without a match; the message box shows the
            ' search term in quotes.
            If Not Trip Then
                MsgBox("Không tìm thấy chuỗi """ & SearchTerm & """ trong bảng", MsgBoxStyle.Information, "Thông báo")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Moves the cursor to column 2 of row 1, which needs at least three columns and two rows.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Grid.CurrentCell = Grid.Item(2, 1)
    End Sub


#End Region

    ''' <summary>
    ''' InitializeComponent is the designer-generated setup that builds the control's child
    ''' components when the control is constructed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Delegates"

    ''' <summary>
    ''' Each delegate takes a sender and the event-args type used by the DataGridView event of the
    ''' same name, for example DataGridViewCellEventArgs for the cell click and cell edit
    ''' signatures.
    ''' </summary>
    Public Delegate Sub AllowUserToAddRowsChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub AllowUserToDeleteRowsChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub AllowUserToOrderColumnsChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub AllowUserToResizeColumnsChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub AllowUserToResizeRowsChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub AlternatingRowsDefaultCellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub AutoGenerateColumnsChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub AutoSizeColumnModeChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeColumnModeEventArgs)
    Public Delegate Sub AutoSizeColumnsModeChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeColumnsModeEventArgs)
    Public Delegate Sub AutoSizeRowsModeChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewAutoSizeModeEventArgs)
    Public Delegate Sub BackgroundColorChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub BorderStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' This signature takes QuestionEventArgs, whose Response flag a handler can set, unlike the
    ''' plain EventArgs of the property-changed delegates above.
    ''' </summary>
    Public Delegate Sub CancelRowEditEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs)
    Public Delegate Sub CellBeginEditEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
    Public Delegate Sub CellBorderStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub CellClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellContentClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellContentDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellContextMenuStripChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellContextMenuStripNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs)
    Public Delegate Sub CellDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellEndEditEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellEnterEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellErrorTextChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellErrorTextNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellErrorTextNeededEventArgs)
    Public Delegate Sub CellFormattingEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
    Public Delegate Sub CellLeaveEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellMouseClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub CellMouseDoubleClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub CellMouseDownEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub CellMouseEnterEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellMouseLeaveEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellMouseMoveEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub CellMouseUpEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    Public Delegate Sub CellPaintingEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
    Public Delegate Sub CellParsingEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs)
    Public Delegate Sub CellStateChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs)
    Public Delegate Sub CellStyleChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellStyleContentChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStyleContentChangedEventArgs)
    Public Delegate Sub CellToolTipTextChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    Public Delegate Sub CellToolTipTextNeededEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs)
    Public Delegate Sub CellValidatedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    ''' <summary>
    ''' This signature takes DataGridViewCellValidatingEventArgs, which carries the proposed value
    ''' and a Cancel flag.
    ''' </summary>
    Public Delegate Sub CellValidatingEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs)
    Public Delegate Sub CellValueChangedEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

#End Region

End Class
