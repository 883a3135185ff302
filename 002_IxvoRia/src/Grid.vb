' A DataGridView subclass that adds spreadsheet-like editing through context-menu and keyboard
' handlers: clearing, copying, cutting and pasting clipboard text split on tabs, commas or spaces,
' sorting, inserting and deleting rows, opening the find and replace forms, forcing uppercase, and
' Enter-key navigation that fills blank cells with the text of mnuTentudong according to
' AutoTextStyle. Most commands that move or add rows then rewrite each row header as its 1-based
' position. A middle-button drag does an auto-fill. OnMouseDown records the source range in the
' m_AutoFill fields and starts DoDragDrop, OnDragOver moves the end indices to follow the pointer,
' OnCellPainting draws the source and target outlines from those fields, and OnDragDrop copies
' source values into the target range. ResetAutoFill then puts the fields back to -1, which every
' fill method treats as "no fill in progress".
Partial Public Class Grid
    Inherits DataGridView

    Private Maxxau As Integer
    Private m_AutoText As Integer
    ''' <summary>
    ''' Chosen by the menu handlers below: 0 means off, 1 is set by mnuCot1, 2 by mnuCot12, 3 by
    ''' mnuCot123 and 4 by mnuDoannoitiep. Grid_KeyUp reads it to decide which blank cells get the
    ''' mnuTentudong text.
    ''' </summary>
    Private AutoTextStyle As Integer
    Private m_ColsOnlyNumber As String
    Private m_ColsNoEdit As String
    Private m_VisibleSort As Boolean
    Private RowOld As Integer
    Private RowNew As Integer
    Private ColOld As Integer
    Private ColNew As Integer
    Private ix As Integer
    Private RowSel As Integer
    Private ColSel As Integer
    Private ColsiOnlyNumber(0) As Short
    ''' <summary>
    ''' Top row of the auto-fill source, the lowest row index in the selection. A value of -1 means
    ''' no fill is active, and the drag, drop and paint code check for it before doing anything.
    ''' </summary>
    Private m_AutoFillRowStartIndex As Integer
    Private m_AutoFillColumnStartIndex As Integer
    ''' <summary>
    ''' Row and column of the cell at the far corner of the fill target. OnMouseDown sets them first
    ''' and OnDragOver updates them while the pointer moves.
    ''' </summary>
    Private m_AutoFillRowEndIndex As Integer
    Private m_AutoFillColumnEndIndex As Integer
    ''' <summary>
    ''' True when the fill started from more than one selected cell. OnDragDrop and OnCellPainting
    ''' switch between the single-cell and the block algorithm on this flag.
    ''' </summary>
    Private m_AutoFillMultipleCells As Boolean
    ''' <summary>
    ''' Bottom row and right column of a multi-cell source. Together with the Start fields they
    ''' bound the source block, inclusively. The constructor leaves these two at 0, not -1, so on
    ''' the first fill the "&gt;=" tests in OnMouseDown still pick the largest index. After that,
    ''' ResetAutoFill sets them to -1.
    ''' </summary>
    Private m_AutoFillRowStartIndex2 As Integer
    Private m_AutoFillColumnStartIndex2 As Integer
    Private undoStack As New Stack(Of Object()())
    Private redoStack As New Stack(Of Object()())
    Private ignore As Boolean = False
    ''' <summary>
    ''' Backing field for TypeMode. Its default is NextRow (0), so Enter handling in Grid_KeyUp is
    ''' active unless a caller changes it.
    ''' </summary>
    Private localTypeMode As TypeModeEnum

    ''' <summary>
    ''' When mnuAutoUcase is checked, the edited cell's value is replaced by the uppercased text of
    ''' that value, so the cell now holds a string. The row header is then reset to its position. On
    ''' Error Resume Next makes a failing step, such as a missing CurrentCell, skip to the next
    ''' statement instead of throwing.
    ''' </summary>
    Private Sub Grid_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Me.CellEndEdit
        'Chuyển ký tự thành chữ in hoa. Cần Menu chữ in hoa, chức năng được bật
        On Error Resume Next
        If mnuAutoUcase.Checked = True Then
            If Me.CurrentCell.ColumnIndex >= 0 And Me.CurrentCell.RowIndex >= 0 Then
                ' Under late-bound comparison an empty string also compares equal to Nothing, so
                ' blank cells are skipped as well as null ones.
                If Me.Item(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex).Value <> Nothing Then
                    'Chuyen chu thanh dang chu in
                    Me.Item(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex).Value = UCase(Me.Item(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex).Value.ToString)
                End If
            End If
        End If
        'Gán lại Header
        Me.Rows(Me.CurrentCell.RowIndex).HeaderCell.Value = CStr(Me.CurrentCell.RowIndex + 1)
    End Sub

    Private Sub Grid_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Me.CellValidated
        Exit Sub
    End Sub

    ''' <summary>
    ''' Delete resets every selected cell to its DefaultNewRowValue. Ctrl+V pastes tab-separated
    ''' clipboard text with its top-left at the current cell. This runs only while the grid is not
    ''' in edit mode, and errors fall through to the next statement.
    ''' </summary>
    Private Sub Grid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Xoá dữ liệu
        'Sự kiện không xảy ra nếu trong lúc đó EDIT
        On Error Resume Next
        If e.KeyCode = Keys.Delete Then
            If SelectedCells.Count > 0 Then
                Dim c As DataGridViewCell
                For Each c In SelectedCells
                    c.Value = c.DefaultNewRowValue
                Next
            End If
        End If
        'Sao chép và Dán dữ liệu vào bảng

        'Ctrl + V, ô nhập vào MultiLines
        If e.Control = True AndAlso e.KeyCode = Keys.V Then
            Dim row, col As Integer
            Dim strData, strLine, strRecords() As String

            'Lay Clipboard va phan cot
            strData = Clipboard.GetText
            ' The text is split on CR only, so with CRLF line endings each later piece starts with
            ' an LF. For example "1<TAB>2 CRLF 3<TAB>4 CRLF" gives "1<TAB>2", "LF 3<TAB>4" and
            ' "LF". The loops below strip those LFs, and the final piece becomes empty.
            strRecords = strData.Split(vbCr)

            'Phan cot    '---------------------------------
            row = Me.CurrentCell.RowIndex
            col = Me.CurrentCell.ColumnIndex
            'Mo Grid random cho lai Chek La Dong Cuoi
            If UBound(strRecords) + row > Me.RowCount Then Me.RowCount = UBound(strRecords) + row + 2
            ' The loop stops at RowCount - 2, so every row except the last one gets a header.
            For i As Integer = 0 To Me.RowCount - 2
                Me.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next
            '..Kiem tra va xoa bo ky tu \r \n thua
            For Each strLine In strRecords
                Do While InStr(strLine, vbLf) <> 0
                    strLine = Replace(strLine, vbLf, "")
                Loop
                Do While InStr(strLine, vbCr) <> 0
                    strLine = Replace(strLine, vbCr, "")
                Loop
                ' An empty line ends the whole paste, not just that line. This stops at the empty
                ' trailing piece, but it also stops at a blank line in the middle of the clipboard
                ' text.
                If row < Me.RowCount AndAlso strLine.Length > 0 Then
                    ' Store this row in an array

                    Dim lineStrings() As String = strLine.Split(vbTab)
                    'Dem so phan tu / theo thu tu tu trai sap
                    For ii As Integer = 0 To lineStrings.GetLength(0) - 1
                        ' Check if string fits in the DataGridView
                        If col + ii < Me.ColumnCount Then
                            'Bien phan va chuyen kieu du lieu
                            Me(col + ii, row).Value = Convert.ChangeType(lineStrings(ii), Me(col + ii, row).ValueType)
                        Else
                            ' Fields beyond the grid's last column are dropped, not wrapped onto
                            ' the next row.
                            Exit For
                        End If
                    Next
                    row = row + 1
                Else
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Enter handling in NextRow mode only. By the time KeyUp fires, the grid's own Enter handling
    ''' has already moved the current cell down one row. The code therefore steps back with RowIndex
    ''' - 1 and moves one column to the right. From the last column it goes to column 0 of the row
    ''' the grid moved to. Blank cells along the way are filled with mnuTentudong.Text according to
    ''' AutoTextStyle.
    ''' </summary>
    Private Sub Grid_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        On Error Resume Next
        'Xử lý phím ENTER nhảy cột      '-----------------------------------
        If e.KeyCode = Keys.Enter Then
            If Me.TypeMode = TypeModeEnum.NextRow Then
                'Chuyen cot------------------------------
                If Me.CurrentCell.ColumnIndex < Me.ColumnCount - 1 Then

                    'Tu dong nhap tu copy de Win den Win va Auto Line (Phai lam truoc)
                    Me.CurrentCell = Me.Item(Me.CurrentCell.ColumnIndex + 1, Me.CurrentCell.RowIndex - 1)
                    'Tu dong Nhập tên cho Column 1
                    If Me.AutoTextStyle = 2 Then
                        ' Style 2 fills column 1 of the row once the cursor has moved right. The
                        ' "= Nothing" test also matches an empty string, so existing text is never
                        ' overwritten.
                        If Me.Item(1, Me.CurrentCell.RowIndex).Value = Nothing Then
                            Me.Rows(Me.CurrentCell.RowIndex).Cells(1).Value = mnuTentudong.Text
                        End If
                    End If

                    If Me.AutoTextStyle = 3 Then
                        ' Style 3 fills only the column the cursor has just reached, and only for
                        ' column 1 or 2.
                        If Me.CurrentCell.ColumnIndex = 1 And Me.Rows(Me.CurrentCell.RowIndex).Cells(1).Value = Nothing Then
                            Me.Rows(Me.CurrentCell.RowIndex).Cells(1).Value = mnuTentudong.Text
                        End If
                        If Me.CurrentCell.ColumnIndex = 2 And Me.Rows(Me.CurrentCell.RowIndex).Cells(2).Value = Nothing Then
                            Me.Rows(Me.CurrentCell.RowIndex).Cells(2).Value = mnuTentudong.Text
                        End If
                    End If

                    If Me.AutoTextStyle = 4 Then
                        ' Style 4 fills column 1 when the cursor reaches it. The wrap branch below
                        ' also chains the previous row's column 1 into the new row.
                        If Me.CurrentCell.ColumnIndex = 1 And Me.Rows(Me.CurrentCell.RowIndex).Cells(1).Value = Nothing Then
                            Me.Item(1, Me.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        End If
                    End If
                    ' The header is rewritten because the row may be new.
                    Me.Rows(Me.CurrentCell.RowIndex).HeaderCell.Value = CStr(Me.CurrentCell.RowIndex + 1)


                Else
                    'Chuyen dong neu la cell cuoi cung
                    'Xu ly Auto Line

                    'Chuyen dong----------------------------
                    If Me.CurrentCell.RowIndex < Me.RowCount - 1 Then
                        ' This is the last-column case. The grid's Enter already moved the cell
                        ' down, so column 0 of the current row is the start of the next row.
                        Me.CurrentCell = Me.Item(0, Me.CurrentCell.RowIndex)

                        'Tu dong nhap Ma Diem = Chu A -> Z (Phai lam truoc)
                        'Tu dong nhap tu copy de Win den Win va Auto Line (Phai lam truoc)
                        If Me.AutoTextStyle = 1 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            ' Styles 1, 2 and 3 all put the text in column 0 of the next row when
                            ' that cell is blank.
                            Me.Rows(Me.CurrentCell.RowIndex).Cells(0).Value = mnuTentudong.Text
                        End If
                        If Me.AutoTextStyle = 2 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, Me.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        End If

                        If Me.AutoTextStyle = 3 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, Me.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        End If

                        If Me.AutoTextStyle = 4 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            ' Style 4 copies the previous row's column 1 value into column 0, puts
                            ' the text in column 1 and moves the cursor to column 1. For example,
                            ' if row 3 column 1 holds "K2", row 4 starts with "K2" in column 0, so
                            ' each row begins where the one above ended.
                            Me.Item(0, Me.CurrentCell.RowIndex).Value = Me.Item(1, Me.CurrentCell.RowIndex - 1).Value
                            Me.Item(1, Me.CurrentCell.RowIndex).Value = mnuTentudong.Text
                            Me.CurrentCell = Me.Item(1, Me.CurrentCell.RowIndex)
                        End If
                        Me.Rows(Me.CurrentCell.RowIndex).HeaderCell.Value = CStr(Me.CurrentCell.RowIndex + 1)
                    Else
                        'Dong cuoi tu dong tao dong moi
                        '------------------------------
                        Me.Rows.Add()

                        ' This branch runs when the current row is the grid's last row. A row is
                        ' added first, then the same one-row step back as above lands on column 0.
                        ' The style-based filling that follows matches the branch above.
                        Me.CurrentCell = Me.Item(0, Me.CurrentCell.RowIndex - 1)

                        'Tu dong nhap Ma Diem = Chu A -> Z (Phai lam truoc)
                        'Tu dong nhap tu copy de Win den Win va Auto Line (Phai lam truoc)
                        If Me.AutoTextStyle = 1 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            Me.Rows(Me.CurrentCell.RowIndex).Cells(0).Value = mnuTentudong.Text
                        End If
                        If Me.AutoTextStyle = 2 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, Me.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        End If

                        If Me.AutoTextStyle = 3 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            Me.Item(0, Me.CurrentCell.RowIndex).Value = mnuTentudong.Text
                        End If

                        If Me.AutoTextStyle = 4 And Me.Item(0, Me.CurrentCell.RowIndex).Value = Nothing Then
                            ' The same chaining as style 4 above: the previous row's column 1
                            ' value goes to column 0 and the text goes to column 1.
                            Me.Item(0, Me.CurrentCell.RowIndex).Value = Me.Item(1, Me.CurrentCell.RowIndex - 1).Value
                            Me.Item(1, Me.CurrentCell.RowIndex).Value = mnuTentudong.Text
                            Me.CurrentCell = Me.Item(1, Me.CurrentCell.RowIndex)
                        End If
                        Me.Rows(Me.CurrentCell.RowIndex).HeaderCell.Value = CStr(Me.CurrentCell.RowIndex + 1)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cuts the grid down to one row, adds one more blank row and clears each cell of row 0. The
    ''' result is a two-row grid, with row 0 numbered "1" and selected at its first cell.
    ''' </summary>
    Public Overridable Sub Clear()
        Me.RowCount = 1
        Me.Rows.Add()
        Me.Rows(0).HeaderCell.Value = CStr(1)
        Dim tmpInt As Integer
        For tmpInt = 0 To Me.ColumnCount - 1
            Me.Rows(0).Cells(tmpInt).Value = Nothing
        Next
        Me.CurrentCell = Me.Item(0, 0)
    End Sub

    ''' <summary>
    ''' Each of these menu handlers flips only its own check mark. Another menu can therefore stay
    ''' checked while AutoTextStyle holds the value of the last one clicked. Unchecking any of them
    ''' sets the style to 0, even if another is still checked.
    ''' </summary>
    Private Sub mnuCot1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCot1.Click
        Me.mnuCot1.Checked = Not Me.mnuCot1.Checked
        If Me.mnuCot1.Checked = True Then
            Me.AutoTextStyle = 1
            ' Styles 1 to 3 also publish the current menu text to mdString.Tentudong. Style 4 does
            ' not.
            mdString.Tentudong = Me.mnuTentudong.Text
        Else
            Me.AutoTextStyle = 0
        End If


    End Sub

    Private Sub mnuCot12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCot12.Click
        Me.mnuCot12.Checked = Not Me.mnuCot12.Checked
        If Me.mnuCot12.Checked = True Then
            Me.AutoTextStyle = 2
            mdString.Tentudong = Me.mnuTentudong.Text
        Else
            Me.AutoTextStyle = 0
        End If

    End Sub

    Private Sub mnuCot123_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCot123.Click
        Me.mnuCot123.Checked = Not Me.mnuCot123.Checked
        If Me.mnuCot123.Checked = True Then
            Me.AutoTextStyle = 3
            mdString.Tentudong = Me.mnuTentudong.Text
        Else
            Me.AutoTextStyle = 0
        End If


    End Sub

    Private Sub mnuDoannoitep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDoannoitiep.Click
        Me.mnuDoannoitiep.Checked = Not Me.mnuDoannoitiep.Checked
        If Me.mnuDoannoitiep.Checked = True Then
            Me.AutoTextStyle = 4
        Else
            Me.AutoTextStyle = 0
        End If

    End Sub

    ''' <summary>
    ''' Only flips the check mark. Grid_CellEndEdit reads it on every edit, so the change applies
    ''' from the next edit onward.
    ''' </summary>
    Private Sub mnuAutoUcase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoUcase.Click
        Me.mnuAutoUcase.Checked = Not Me.mnuAutoUcase.Checked
    End Sub

    Private Sub mnuF2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuF2.Click
        Me.mnuF2.Checked = Not Me.mnuF2.Checked
    End Sub

    ''' <summary>
    ''' Inserts a row above the current row, with "" as its first cell value. All headers except the
    ''' last row's are then renumbered, because every row below the insertion point has shifted down
    ''' by one.
    ''' </summary>
    Private Sub mnuInsertRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertRow.Click
        ''Chen hang phia tren Hang hien tai
        On Error Resume Next
        Me.Rows.Insert(Me.CurrentRow.Index, "")
        Dim tmpInt As Integer
        'Gan lai Key Cua Tat ca Dong
        For tmpInt = 0 To Me.RowCount - 2
            Me.Rows(tmpInt).HeaderCell.Value = CStr(tmpInt + 1)
        Next
    End Sub

    ''' <summary>
    ''' Deletes each row that contains at least one selected cell. It does nothing when the grid has
    ''' one row or fewer.
    ''' </summary>
    Private Sub mnuDeleteRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteRow.Click
        On Error Resume Next
        If Me.RowCount <= 1 Then
            Exit Sub
        End If
        Dim tmpCell As DataGridViewCell
        Dim rowIndexes As New List(Of Integer)
        For Each tmpCell In Me.SelectedCells
            If Not rowIndexes.Contains(tmpCell.RowIndex) Then rowIndexes.Add(tmpCell.RowIndex)
        Next
        ' The row indexes are removed from highest to lowest, so each removal leaves the lower
        ' indexes still to be removed unchanged. For example, {5, 2} removes row 5 and then row 2.
        ' Ascending order would shift the old row 5 up to index 4.
        rowIndexes.Sort()
        rowIndexes.Reverse()
        For Each tmpRowIndex As Integer In rowIndexes
            ' A row that cannot be removed, such as the uncommitted new row, raises an error here.
            ' On Error Resume Next then moves on to the next index.
            Me.Rows.RemoveAt(tmpRowIndex)
        Next
        Dim tmpInt As Integer
        'Gan lai Key Cua Tat ca Dong
        For tmpInt = 0 To Me.RowCount - 2
            Me.Rows(tmpInt).HeaderCell.Value = CStr(tmpInt + 1)
        Next
    End Sub

    ''' <summary>
    ''' Resets each selected cell to its DefaultNewRowValue, the same as the Delete key in
    ''' Grid_KeyDown. This one runs without error suppression.
    ''' </summary>
    Private Sub mnuDeleteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteData.Click
        'Xóa dữ liệu trong toàn bộ vùng SELECTED CELL
        If Me.SelectedCells.Count > 0 Then
            Dim c As DataGridViewCell
            For Each c In Me.SelectedCells
                c.Value = c.DefaultNewRowValue
            Next
        End If

    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click

    End Sub

    Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click

    End Sub

    Private Sub mnuCutData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCutData.Click
        ' Copy must run before delete. In the other order the clipboard would receive the
        ' already-cleared values.
        Me.mnuCopyData_Click(sender, e)
        Me.mnuDeleteData_Click(sender, e)
    End Sub

    Private Sub mnuCopyData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyData.Click
        On Error Resume Next
        ' The clipboard is cleared first, so with no selected cells the copy leaves it empty
        ' instead of holding older content.
        Clipboard.Clear()
        ' Without header text, GetClipboardContent yields tab-separated cells and line breaks
        ' between rows. This is the same layout mnuPasteData_Click splits on.
        Me.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        If Me.GetCellCount(DataGridViewElementStates.Selected) > 0 Then
            Clipboard.SetDataObject(Me.GetClipboardContent())
        End If

    End Sub

    ''' <summary>
    ''' The same tab-separated paste as Ctrl+V. Here each cell conversion is wrapped in its own Try,
    ''' so one bad field does not stop the rest, and there is no On Error for the other steps.
    ''' </summary>
    Private Sub mnuPasteData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasteData.Click
        Dim strData, strLine, strRecords() As String
        'Lay Clipboard va phan cot
        strData = Clipboard.GetText
        strRecords = strData.Split(vbCr)
        'Phan cot    '---------------------------------
        Dim row, col As Integer
        row = Me.CurrentCell.RowIndex
        col = Me.CurrentCell.ColumnIndex
        'Mo Grid random cho lai Chek La Dong Cuoi
        If UBound(strRecords) + row > Me.RowCount Then Me.RowCount = UBound(strRecords) + row + 2
        For i As Integer = 0 To Me.RowCount - 2
            Me.Rows(i).HeaderCell.Value = CStr(i + 1)
        Next
        '..Kiem tra va xoa bo ky tu \r \n thua
        For Each strLine In strRecords
            Do While InStr(strLine, vbLf) <> 0
                strLine = Replace(strLine, vbLf, "")
            Loop
            Do While InStr(strLine, vbCr) <> 0
                strLine = Replace(strLine, vbCr, "")
            Loop
            If row < Me.RowCount AndAlso strLine.Length > 0 Then
                ' Store this row in an array
                Dim lineStrings() As String = strLine.Split(vbTab)
                'Dem so phan tu / theo thu tu tu trai sap
                For ii As Integer = 0 To lineStrings.GetLength(0) - 1
                    ' Check if string fits in the DataGridView
                    If col + ii < Me.ColumnCount Then
                        'Bien phan va chuyen kieu du lieu
                        Try
                            Me(col + ii, row).Value = Convert.ChangeType(lineStrings(ii), Me(col + ii, row).ValueType)
                        Catch
                        End Try
                    Else
                        Exit For
                    End If
                Next
                row = row + 1
            Else
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pastes comma-separated text. It differs from the tab paste in two ways: every space is
    ''' removed before the split, and the grid grows by one spare row instead of two.
    ''' </summary>
    Private Sub mnuPasteCompa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasteCompa.Click
        Dim strData, strLine, strRecords() As String
        'Lay Clipboard va phan cot
        strData = Clipboard.GetText
        strRecords = strData.Split(vbCr)
        'Phan cot    '---------------------------------
        Dim row, col As Integer
        row = Me.CurrentCell.RowIndex
        col = Me.CurrentCell.ColumnIndex
        'Mo Grid random cho lai Chek La Dong Cuoi
        If UBound(strRecords) + row > Me.RowCount Then Me.RowCount = UBound(strRecords) + row + 1
        For i As Integer = 0 To Me.RowCount - 2
            Me.Rows(i).HeaderCell.Value = CStr(i + 1)
        Next
        '..Kiem tra va xoa bo ky tu \r \n thua
        For Each strLine In strRecords
            Do While InStr(strLine, vbLf) <> 0
                strLine = Replace(strLine, vbLf, "")
            Loop
            Do While InStr(strLine, vbCr) <> 0
                strLine = Replace(strLine, vbCr, "")
            Loop
            'Xoá dấu cách nếu có
            Do While InStr(strLine, " ") <> 0
                strLine = Replace(strLine, " ", "")
            Loop

            If row < Me.RowCount AndAlso strLine.Length > 0 Then
                ' Store this row in an array
                Dim lineStrings() As String = strLine.Split(",")
                'Dem so phan tu / theo thu tu tu trai sap
                For ii As Integer = 0 To lineStrings.GetLength(0) - 1
                    ' Check if string fits in the DataGridView
                    If col + ii < Me.ColumnCount Then
                        'Bien phan va chuyen kieu du lieu
                        Try
                            Me(col + ii, row).Value = Convert.ChangeType(lineStrings(ii), Me(col + ii, row).ValueType)
                        Catch
                        End Try
                    Else
                        Exit For
                    End If
                Next
                row = row + 1
            Else
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pastes space-separated text. Each line is trimmed and runs of spaces are collapsed before
    ''' the split, so "  4   5 6 " becomes "4 5 6" and fills three cells. Tabs are not treated as
    ''' separators.
    ''' </summary>
    Private Sub mnuPasteSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPasteSpace.Click
        Dim strData, strLine, strRecords() As String
        'Lay Clipboard va phan cot
        strData = Clipboard.GetText
        strRecords = strData.Split(vbCr)
        'Phan cot    '---------------------------------
        Dim row, col As Integer
        row = Me.CurrentCell.RowIndex
        col = Me.CurrentCell.ColumnIndex
        'Mo Grid random cho lai Chek La Dong Cuoi
        If UBound(strRecords) + row > Me.RowCount Then Me.RowCount = UBound(strRecords) + row + 1
        For i As Integer = 0 To Me.RowCount - 2
            Me.Rows(i).HeaderCell.Value = CStr(i + 1)
        Next
        '..Kiem tra va xoa bo ky tu \r \n thua
        For Each strLine In strRecords
            Do While InStr(strLine, vbLf) <> 0
                strLine = Replace(strLine, vbLf, "")
            Loop
            Do While InStr(strLine, vbCr) <> 0
                strLine = Replace(strLine, vbCr, "")
            Loop
            'Xoá chiều dài lớn lớn hơn 1 ký tự nếu có
            strLine = Trim(strLine)
            ' A single Replace pass can leave doubles behind, because four spaces become two. The
            ' loop repeats until no double space is left.
            Do While InStr(strLine, "  ") <> 0
                strLine = Replace(strLine, "  ", " ")
            Loop

            If row < Me.RowCount AndAlso strLine.Length > 0 Then
                ' Store this row in an array
                Dim lineStrings() As String = strLine.Split(" ")
                'Dem so phan tu / theo thu tu tu trai sap
                For ii As Integer = 0 To lineStrings.GetLength(0) - 1
                    ' Check if string fits in the DataGridView
                    If col + ii < Me.ColumnCount Then
                        'Bien phan va chuyen kieu du lieu
                        Try
                            Me(col + ii, row).Value = Convert.ChangeType(lineStrings(ii), Me(col + ii, row).ValueType)
                        Catch
                        End Try
                    Else
                        Exit For
                    End If
                Next
                row = row + 1
            Else
                Exit For
            End If
        Next
    End Sub

    Private Sub mnuFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        ' The grid passes itself through mdString.GridName so the find form can reach it. The form
        ' is opened modeless with the current cell's text as the search term, or an empty string
        ' when the cell is blank.
        mdString.GridName = Me
        Dim frm As New frmGridFind
        If Me.Item(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex).Value <> Nothing Then
            frm.txtSearchTerm.Text = Me.Item(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex).Value.ToString
        Else
            frm.txtSearchTerm.Text = ""
        End If
        frm.Show()

    End Sub

    Private Sub mnuReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReplace.Click
        ' Same setup as mnuFind_Click, but opening the replace form.
        mdString.GridName = Me
        Dim frm As New frmGridReplace
        If Me.Item(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex).Value <> Nothing Then
            frm.txtSearchTerm.Text = Me.Item(Me.CurrentCell.ColumnIndex, Me.CurrentCell.RowIndex).Value.ToString
        Else
            frm.txtSearchTerm.Text = ""
        End If
        frm.Show()

    End Sub

    Private Sub mnuSortIncrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSortIncrease.Click
        ' Sorts by the current cell's column. Header values travel with their rows during the
        ' sort, so the loop below renumbers them to match their new positions.
        Me.Sort(Me.Columns(Me.CurrentCell.ColumnIndex), ComponentModel.ListSortDirection.Ascending)
        For i As Integer = 0 To Me.RowCount - 2
            Me.Rows(i).HeaderCell.Value = CStr(i + 1)
        Next
    End Sub

    Private Sub mnuSortDecrease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSortDecrease.Click
        Me.Sort(Me.Columns(Me.CurrentCell.ColumnIndex), ComponentModel.ListSortDirection.Descending)
        For i As Integer = 0 To Me.RowCount - 2
            Me.Rows(i).HeaderCell.Value = CStr(i + 1)
        Next
    End Sub

    ''' <summary>
    ''' NextRow enables the Enter handling in Grid_KeyUp, which moves across the row. NextCol leaves
    ''' the grid's default Enter behaviour alone.
    ''' </summary>
    Public Enum TypeModeEnum
        NextRow = 0
        NextCol = 1
    End Enum
    Public Property TypeMode() As TypeModeEnum
        Get
            Return localTypeMode
        End Get
        Set(ByVal value As TypeModeEnum)
            localTypeMode = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.AllowDrop = True
        ' -1 marks "no fill in progress" for the drag and paint code.
        m_AutoFillRowStartIndex = -1
        m_AutoFillColumnStartIndex = -1
        m_AutoFillRowEndIndex = -1
        m_AutoFillColumnEndIndex = -1

    End Sub

    Private Sub Grid_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' A press inside the row header strip switches SelectionMode to RowHeaderSelect. Presses
    ''' anywhere else leave the mode as it is.
    ''' </summary>
    Private Sub Grid_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        On Error Resume Next
        'Nhấn vào HEADER
        If e.X < Me.RowHeadersWidth Then Me.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect Else Exit Sub

    End Sub

    Private Sub Grid_UserDeletingRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles Me.UserDeletingRow

    End Sub

    ''' <summary>
    ''' A middle-button press on a cell starts an auto-fill drag. Any other press goes straight to
    ''' the reset and to the base handling.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        On Error Resume Next
        ' Get the location of the mouse when it was clicked
        Dim dgHitInfo As DataGridView.HitTestInfo
        dgHitInfo = Me.HitTest(e.X, e.Y)
        ' Was the mouse clicked on a cell?
        If dgHitInfo.Type = DataGridViewHitTestType.Cell AndAlso e.Button = Windows.Forms.MouseButtons.Middle Then
            ' Get the drag size
            Dim dragSize As Size = System.Windows.Forms.SystemInformation.DragSize
            ' Store the cell(s) being selected to the DraggedCells array
            If Me.SelectedCells.Count > 1 Then
                ' For a multi-cell source, the selection's bounding box is taken: lowest row and
                ' column into Start, highest into Start2, and End set to the bottom-right corner.
                ' For example, cells in rows 2-4 and columns 1-2 give Start (col 1, row 2) and
                ' Start2 = End (col 2, row 4).
                m_AutoFillMultipleCells = True
                For Each objItem As DataGridViewCell In Me.SelectedCells
                    If m_AutoFillRowStartIndex = -1 OrElse objItem.RowIndex <= m_AutoFillRowStartIndex Then
                        m_AutoFillRowStartIndex = objItem.RowIndex
                    End If
                    If m_AutoFillRowStartIndex2 = -1 OrElse objItem.RowIndex >= m_AutoFillRowStartIndex2 Then
                        m_AutoFillRowStartIndex2 = objItem.RowIndex
                    End If
                    If m_AutoFillColumnStartIndex = -1 OrElse objItem.ColumnIndex <= m_AutoFillColumnStartIndex Then
                        m_AutoFillColumnStartIndex = objItem.ColumnIndex
                    End If
                    If m_AutoFillColumnStartIndex2 = -1 OrElse objItem.ColumnIndex >= m_AutoFillColumnStartIndex2 Then
                        m_AutoFillColumnStartIndex2 = objItem.ColumnIndex
                    End If
                    m_AutoFillRowEndIndex = m_AutoFillRowStartIndex2
                    m_AutoFillColumnEndIndex = m_AutoFillColumnStartIndex2
                Next
            Else
                ' For a single cell, source and end are both the clicked cell until OnDragOver
                ' moves the end.
                m_AutoFillMultipleCells = False
                m_AutoFillRowStartIndex = dgHitInfo.RowIndex
                m_AutoFillColumnStartIndex = dgHitInfo.ColumnIndex
                m_AutoFillRowEndIndex = dgHitInfo.RowIndex
                m_AutoFillColumnEndIndex = dgHitInfo.ColumnIndex
            End If
            ' Initiate drag-and-drop
            MyBase.DoDragDrop(Me.Item(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex), DragDropEffects.Copy)
            Me.Invalidate()
        End If
        ' Any other click, and a drag once it has ended (with or without a drop), clears the fill
        ' state, which also stops OnCellPainting from drawing the outline.
        ResetAutoFill()
        ' The base handler still runs after a fill, so normal click selection and editing
        ' behaviour is kept.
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
    ''' While a fill is active, this tracks the cell under the pointer as the fill end and repaints
    ''' so the outline follows. Screen coordinates from the event are converted to client
    ''' coordinates before hit testing. Pointers outside any cell leave the end unchanged.
    ''' </summary>
    Protected Overloads Overrides Sub OnDragOver(ByVal drgevent As System.Windows.Forms.DragEventArgs)
        On Error Resume Next
        If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 Then
            drgevent.Effect = DragDropEffects.Copy
            Dim pt As Point = Me.PointToClient(New Point(drgevent.X, drgevent.Y))
            Dim ColIndex As Integer = Me.HitTest(pt.X, pt.Y).ColumnIndex
            Dim RowIndex As Integer = Me.HitTest(pt.X, pt.Y).RowIndex
            If ColIndex <> -1 AndAlso RowIndex <> -1 Then
                ' A pointer on the grid's last row is treated as the row above it, so the fill
                ' never reaches the last row.
                If RowIndex = Me.RowCount - 1 Then RowIndex = RowIndex - 1
                If m_AutoFillMultipleCells = False Then
                    m_AutoFillColumnEndIndex = ColIndex
                    m_AutoFillRowEndIndex = RowIndex
                Else
                    ' A block source fills in one direction only, so one end coordinate is pinned
                    ' to the source edge. Worked case: source columns 1-2 and rows 2-4, pointer at
                    ' column 5 row 3. Column 5 is outside the source columns, so the row end
                    ' becomes 4. Row 3 lies inside rows 2-4, so it is pinned to 4 again. The
                    ' column end stays 5. The target is therefore columns 3-5 beside the source.
                    m_AutoFillColumnEndIndex = ColIndex
                    m_AutoFillRowEndIndex = RowIndex
                    If ColIndex > m_AutoFillColumnStartIndex2 OrElse ColIndex < m_AutoFillColumnStartIndex Then
                        m_AutoFillRowEndIndex = m_AutoFillRowStartIndex2
                    ElseIf RowIndex > m_AutoFillRowStartIndex2 OrElse ColIndex < m_AutoFillRowStartIndex Then
                        m_AutoFillColumnEndIndex = m_AutoFillColumnStartIndex2
                    End If
                    If RowIndex >= m_AutoFillRowStartIndex AndAlso RowIndex <= m_AutoFillRowStartIndex2 Then m_AutoFillRowEndIndex = m_AutoFillRowStartIndex2
                    If ColIndex >= m_AutoFillColumnStartIndex AndAlso ColIndex <= m_AutoFillColumnStartIndex2 Then m_AutoFillColumnEndIndex = m_AutoFillColumnStartIndex2
                End If
            End If
            ' The repaint makes OnCellPainting redraw the outlines from the new end indices.
            Me.Invalidate()
        End If
        MyBase.OnDragOver(drgevent)
    End Sub

    Protected Overloads Overrides Sub OnDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)

        ' Single-cell fill. The rectangle between source and end is normalised, and the source
        ' value goes into every other cell in it, converted to each cell's ValueType. Read-only
        ' cells and failed conversions are skipped. For example, source (col 1, row 2) with end
        ' (col 3, row 0) fills columns 1-3 of rows 0-2, which is 8 cells.
        If m_AutoFillMultipleCells = False Then
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                Dim TypeOfValue = Me.Item(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex).Value
                Dim startColumn, endColumn, startRow, endRow, c, r As Integer
                If m_AutoFillColumnStartIndex > m_AutoFillColumnEndIndex Then
                    startColumn = m_AutoFillColumnEndIndex
                    endColumn = m_AutoFillColumnStartIndex
                Else
                    startColumn = m_AutoFillColumnStartIndex
                    endColumn = m_AutoFillColumnEndIndex
                End If
                If m_AutoFillRowStartIndex > m_AutoFillRowEndIndex Then
                    startRow = m_AutoFillRowEndIndex
                    endRow = m_AutoFillRowStartIndex
                Else
                    startRow = m_AutoFillRowStartIndex
                    endRow = m_AutoFillRowEndIndex
                End If
                For r = startRow To endRow
                    For c = startColumn To endColumn
                        If Not (r = m_AutoFillRowStartIndex AndAlso c = m_AutoFillColumnStartIndex) Then
                            Try
                                If Me.Item(c, r).ReadOnly = False Then Me.Item(c, r).Value = Convert.ChangeType(TypeOfValue, Me.Item(c, r).ValueType)
                            Catch
                            End Try
                        End If
                    Next
                Next
            End If
        Else
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                ' Block fill. Down, up, right and left are tested in that order and only the first
                ' match runs. In the down case, startRow holds the source height, and the rows
                ' below the source repeat the source rows in a cycle. With source rows 2-4 and end
                ' row 8, target rows 5, 6, 7 and 8 take rows 2, 3, 4 and 2.
                If m_AutoFillRowEndIndex > m_AutoFillRowStartIndex2 Then
                    Dim r1, r2, c As Integer
                    Dim startRow As Integer
                    startRow = m_AutoFillRowStartIndex2 - m_AutoFillRowStartIndex + 1
                    r1 = 0
                    For r2 = m_AutoFillRowStartIndex2 + 1 To m_AutoFillRowEndIndex
                        For c = m_AutoFillColumnStartIndex To m_AutoFillColumnStartIndex2
                            Dim TypeOfValue = Me.Item(c, m_AutoFillRowStartIndex + r1).Value
                            Try
                                If Me.Item(c, r2).ReadOnly = False Then Me.Item(c, r2).Value = Convert.ChangeType(TypeOfValue, Me.Item(c, r2).ValueType)
                            Catch
                            End Try
                        Next
                        r1 = r1 + 1
                        If r1 >= startRow Then r1 = 0
                    Next
                ElseIf m_AutoFillRowEndIndex < m_AutoFillRowStartIndex Then
                    Dim r1, r2, c As Integer
                    Dim startRow As Integer
                    startRow = m_AutoFillRowStartIndex2 - m_AutoFillRowStartIndex + 1
                    r1 = 0
                    For r2 = m_AutoFillRowStartIndex - 1 To m_AutoFillRowEndIndex Step -1
                        For c = m_AutoFillColumnStartIndex To m_AutoFillColumnStartIndex2
                            Dim TypeOfValue = Me.Item(c, m_AutoFillRowStartIndex2 - r1).Value
                            Try
                                If Me.Item(c, r2).ReadOnly = False Then Me.Item(c, r2).Value = Convert.ChangeType(TypeOfValue, Me.Item(c, r2).ValueType)
                            Catch
                            End Try
                        Next
                        r1 = r1 + 1
                        If r1 >= startRow Then r1 = 0
                    Next
                ElseIf m_AutoFillColumnEndIndex > m_AutoFillColumnStartIndex2 Then
                    Dim c1, c2, r As Integer
                    Dim startColumn As Integer
                    startColumn = m_AutoFillColumnStartIndex2 - m_AutoFillColumnStartIndex + 1
                    c1 = 0
                    For c2 = m_AutoFillColumnStartIndex2 + 1 To m_AutoFillColumnEndIndex
                        For r = m_AutoFillRowStartIndex To m_AutoFillRowStartIndex2
                            Dim TypeOfValue = Me.Item(m_AutoFillColumnStartIndex + c1, r).Value
                            Try
                                If Me.Item(c2, r).ReadOnly = False Then Me.Item(c2, r).Value = Convert.ChangeType(TypeOfValue, Me.Item(c2, r).ValueType)
                            Catch
                            End Try
                        Next
                        c1 = c1 + 1
                        If c1 >= startColumn Then c1 = 0
                    Next
                ElseIf m_AutoFillColumnEndIndex < m_AutoFillColumnStartIndex Then
                    Dim c1, c2, r As Integer
                    Dim startColumn As Integer
                    startColumn = m_AutoFillColumnStartIndex2 - m_AutoFillColumnStartIndex + 1
                    c1 = 0
                    For c2 = m_AutoFillColumnStartIndex - 1 To m_AutoFillColumnEndIndex Step -1
                        For r = m_AutoFillRowStartIndex To m_AutoFillRowStartIndex2
                            Dim TypeOfValue = Me.Item(m_AutoFillColumnStartIndex2 - c1, r).Value
                            Try
                                If Me.Item(c2, r).ReadOnly = False Then Me.Item(c2, r).Value = Convert.ChangeType(TypeOfValue, Me.Item(c2, r).ValueType)
                            Catch
                            End Try

                        Next
                        c1 = c1 + 1
                        If c1 >= startColumn Then c1 = 0
                    Next
                End If
            End If
        End If
        ' The state is reset and the grid repainted so the outlines disappear. EndEdit then
        ' commits any cell that was still in edit mode.
        ResetAutoFill()
        Me.Invalidate()
        Me.EndEdit()
        MyBase.OnDragDrop(drgevent)
    End Sub


    ''' <summary>
    ''' While a fill is active, each cell paint redraws two outlines in grid coordinates. The red
    ''' 1-pixel one covers the source and target together. The blue 2-pixel one covers the source
    ''' cell or source block.
    ''' </summary>
    Protected Overloads Overrides Sub OnCellPainting(ByVal e As Windows.Forms.DataGridViewCellPaintingEventArgs)
        If m_AutoFillMultipleCells = False Then
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                Dim currCellStartColIndex, currCellEndColIndex, currCellStartRowIndex, currCellEndRowIndex As Integer
                Dim r As Rectangle
                Dim srcPen As New Pen(Color.Red, 1)
                Dim cellPen As New Pen(Color.Blue, 2)
                Dim srcCell As Rectangle = Me.GetCellDisplayRectangle(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex, False)
                Dim currCell As Rectangle = Me.GetCellDisplayRectangle(m_AutoFillColumnEndIndex, m_AutoFillRowEndIndex, False)
                ' In these coordinates the StartColIndex variable receives a width and EndColIndex
                ' the left edge. Worked case: source X=100 width 50 and target X=200 width 50 give
                ' left 100 and width 200-100+50 = 150, which covers both cells. With the target to
                ' the left, the source's own width is added instead.
                If currCell.X > srcCell.X Then
                    currCellStartColIndex = currCell.X - srcCell.X + currCell.Width
                    currCellEndColIndex = srcCell.X
                Else
                    currCellStartColIndex = srcCell.X - currCell.X + srcCell.Width
                    currCellEndColIndex = currCell.X
                End If
                ' Rows use the same rule with Y and Height.
                If currCell.Y > srcCell.Y Then
                    currCellStartRowIndex = currCell.Y - srcCell.Y + currCell.Height
                    currCellEndRowIndex = srcCell.Y
                Else
                    currCellStartRowIndex = srcCell.Y - currCell.Y + srcCell.Height
                    currCellEndRowIndex = currCell.Y
                End If
                r = New Rectangle(currCellEndColIndex, currCellEndRowIndex, currCellStartColIndex, currCellStartRowIndex)
                e.Graphics.DrawRectangle(srcPen, r)
                e.Graphics.DrawRectangle(cellPen, srcCell)
                ' The pens are created and disposed on every paint call, so no GDI objects are
                ' kept between calls.
                srcPen.Dispose()
                cellPen.Dispose()
            End If
        Else
            If m_AutoFillColumnStartIndex <> -1 AndAlso m_AutoFillRowStartIndex <> -1 AndAlso m_AutoFillColumnEndIndex <> -1 AndAlso m_AutoFillRowEndIndex <> -1 Then
                Dim currCellStartColIndex, currCellEndColIndex, currCellStartRowIndex, currCellEndRowIndex As Integer
                Dim r As Rectangle
                Dim srcPen As New Pen(Color.Red, 1)
                Dim cellPen As New Pen(Color.Blue, 2)
                Dim srcCell As Rectangle = Me.GetCellDisplayRectangle(m_AutoFillColumnStartIndex, m_AutoFillRowStartIndex, False)
                ' For a block source, the bottom-right source cell's rectangle is also fetched, so
                ' the blue outline can span from the top-left source cell to the far edge of that
                ' cell.
                Dim srcCell2 As Rectangle = Me.GetCellDisplayRectangle(m_AutoFillColumnStartIndex2, m_AutoFillRowStartIndex2, False)
                Dim currCell As Rectangle = Me.GetCellDisplayRectangle(m_AutoFillColumnEndIndex, m_AutoFillRowEndIndex, False)
                If currCell.X > srcCell.X Then
                    currCellStartColIndex = currCell.X - srcCell.X + currCell.Width
                    currCellEndColIndex = srcCell.X
                Else
                    currCellStartColIndex = srcCell.X - currCell.X + srcCell.Width
                    currCellEndColIndex = currCell.X
                End If
                If currCell.Y > srcCell.Y Then
                    currCellStartRowIndex = currCell.Y - srcCell.Y + currCell.Height
                    currCellEndRowIndex = srcCell.Y
                Else
                    currCellStartRowIndex = srcCell.Y - currCell.Y + srcCell.Height
                    currCellEndRowIndex = currCell.Y
                End If
                r = New Rectangle(currCellEndColIndex, currCellEndRowIndex, currCellStartColIndex, currCellStartRowIndex)
                e.Graphics.DrawRectangle(srcPen, r)
                ' The blue width and height run from the first source cell's left and top edges to
                ' the right and bottom edges of srcCell2.
                e.Graphics.DrawRectangle(cellPen, New Rectangle(srcCell.X, srcCell.Y, srcCell2.X - srcCell.X + srcCell2.Width, srcCell2.Y - srcCell.Y + srcCell2.Height))
                srcPen.Dispose()
                cellPen.Dispose()
            End If
        End If
        ' The base call raises the CellPainting event for any other handlers after the outlines
        ' are drawn.
        MyBase.OnCellPainting(e)
    End Sub
End Class
