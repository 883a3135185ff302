''' <summary>
''' Searches the grid held in mdString.GridName for the text typed in txtSearchTerm and moves that
''' grid's current cell to the first hit. Find and Find Next both scan row by row, left to right,
''' from a start cell to the last cell, with no wrap back to the top. chkFindCell picks a
''' whole-value match or a case-insensitive substring match. The grid is shared state, so a hit
''' selects the cell in the grid itself. When nothing matches, a message box says so.
''' </summary>
Public Class frmGridFind

    ''' <summary>
    ''' Sets btnFind's enabled state from any text already in the box, using the same rule as
    ''' TextChanged.
    ''' </summary>
    Private Sub frmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If txtSearchTerm.Text = "" Then
            btnFind.Enabled = False
        Else
            btnFind.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The start cell is itself tested, so pressing Find again on a hit finds that same cell. For
    ''' example, on a 3-row, 4-column grid with current cell (row 1, col 2), it checks (1,2) and
    ''' (1,3), then row 2 columns 0 to 3. Row 0 is never reached.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim RowStart As Integer
        Dim ColStart As Integer
        Dim found As Boolean = False ' Keeps track if an item was found or not.
        Dim sTerm As String = Me.txtSearchTerm.Text
        Dim row, col As Integer

        If sTerm <> "" Then
            ' A checked chkFind, or a grid with no current cell, starts the scan at the top-left
            ' cell.
            If chkFind.Checked = True OrElse mdString.GridName.CurrentCell Is Nothing Then
                RowStart = 0
                ColStart = 0
            Else
                RowStart = mdString.GridName.CurrentCell.RowIndex
                ColStart = mdString.GridName.CurrentCell.ColumnIndex
            End If
            For row = RowStart To mdString.GridName.RowCount - 1
                ' Only the start row begins at ColStart, and every later row begins at column 0,
                ' which gives a plain reading order.
                If row = RowStart Then
                    For col = ColStart To mdString.GridName.ColumnCount - 1
                        ' A Nothing value is skipped and never reaches ToString; blank and
                        ' database-null cells give an empty string, which never matches a term.
                        If Not (mdString.GridName(col, row).Value Is Nothing) Then
                            ' Unchecked, the whole cell text must equal the term through the =
                            ' operator. Checked, the term may appear anywhere in the cell.
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(col, row).Value.ToString = (sTerm) Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            Else
                                ' InStr returns the 1-based position of the term, or 0 when it is
                                ' absent. vbTextCompare makes the test ignore case.
                                If InStr(1, mdString.GridName(col, row).Value.ToString, sTerm, vbTextCompare) <> 0 Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                Else
                    For col = 0 To mdString.GridName.ColumnCount - 1
                        If Not (mdString.GridName(col, row).Value Is Nothing) Then
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(col, row).Value.ToString = (sTerm) Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            Else
                                If InStr(1, mdString.GridName(col, row).Value.ToString, sTerm, vbTextCompare) <> 0 Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            ' This line is reached only when no cell matched, because each hit leaves the sub at
            ' once. The message says the string was not found in the table.
            If found = False Then
                MsgBox("Không tìm thấy chuỗi """ & sTerm & """ trong bảng", MsgBoxStyle.Information, "Thông báo")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same scan as Find, but from the cell that CellAfterCurrent gives, so repeated
    ''' clicks move past the last hit.
    ''' </summary>
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Dim RowStart As Integer
        Dim ColStart As Integer
        Dim found As Boolean = False ' Keeps track if an item was found or not.
        Dim sTerm As String = Me.txtSearchTerm.Text
        Dim row, col As Integer

        If sTerm <> "" Then
            ' RowStart and ColStart go in as 0. Whatever CellAfterCurrent leaves in them becomes
            ' the start cell. If they stay 0, the scan starts at the top-left cell.
            mdString.GridName.CellAfterCurrent(RowStart, ColStart)

            For row = RowStart To mdString.GridName.RowCount - 1
                If row = RowStart Then
                    For col = ColStart To mdString.GridName.ColumnCount - 1
                        If Not (mdString.GridName(col, row).Value Is Nothing) Then
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(col, row).Value.ToString = (sTerm) Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            Else
                                If InStr(1, mdString.GridName(col, row).Value.ToString, sTerm, vbTextCompare) <> 0 Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                Else
                    For col = 0 To mdString.GridName.ColumnCount - 1
                        If Not (mdString.GridName(col, row).Value Is Nothing) Then
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(col, row).Value.ToString = (sTerm) Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            Else
                                If InStr(1, mdString.GridName(col, row).Value.ToString, sTerm, vbTextCompare) <> 0 Then
                                    mdString.GridName.CurrentCell = mdString.GridName(col, row)
                                    found = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            If found = False Then
                MsgBox("Không tìm thấy chuỗi """ & sTerm & """ trong bảng", MsgBoxStyle.Information, "Thông báo")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps btnFind enabled only while the box holds text. Both search handlers also do nothing
    ''' for an empty term.
    ''' </summary>
    Private Sub txtSearchTerm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchTerm.TextChanged
        If txtSearchTerm.Text = "" Then
            btnFind.Enabled = False
        Else
            btnFind.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the term, then disposes the form, which closes it.
    ''' </summary>
    Private Sub btnBoqua_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtSearchTerm.Text = ""
        Me.Dispose()
    End Sub
End Class
