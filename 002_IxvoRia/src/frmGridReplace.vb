''' <summary>
''' Provides find, replace and replace-all over the cells of the grid exposed as mdString.GridName,
''' driven by the search box, the replacement box and the chkFindCell option. All three button
''' handlers share one scan. It starts at the row and column returned by CellAfterCurrent, walks the
''' rest of that row, then every later row from column 0, and skips cells whose Value is Nothing.
''' Find Next and Replace stop at the first hit and make it the current cell. Replace All continues
''' to the last row, and all three show a not-found message when nothing matched.
''' </summary>
Public Class frmGridReplace
    ''' <summary>
    ''' Find Next starts enabled only when the search box already holds text. Replace and Replace
    ''' All are not gated here, but their handlers return at once on an empty term.
    ''' </summary>
    Private Sub frmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If txtSearchTerm.Text = "" Then btnFindNext.Enabled = False Else btnFindNext.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves the grid's current cell to the first match at or after the start position and leaves
    ''' the grid unchanged. It does not wrap around, so cells before the start position are never
    ''' examined.
    ''' </summary>
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        ' Stays False unless a match is found; since every match exits immediately, reaching the
        ' check below with False means the scan finished empty-handed.
        Dim sVisited As Boolean = False
        Dim sSearchFor As String = txtSearchTerm.Text
        'Don't search when the search field is empty
        If sSearchFor <> "" Then
            Dim sRowNo As Integer
            Dim sColIndex As Integer
            ' The start row and column are filled in here by CellAfterCurrent. If it leaves them
            ' untouched they stay 0 and the scan begins at the top-left cell; a row at or past
            ' RowCount makes the loop run zero times and leads straight to the not-found message.
            mdString.GridName.CellAfterCurrent(sRowNo, sColIndex)

            'Row-wise search
            For roWcnTbl As Integer = sRowNo To mdString.GridName.RowCount - 1
                'If the search is bing done for the first row, starting from middle , such as starting from a BTN
                If roWcnTbl = sRowNo Then
                    'Column-wise search
                    For colIndxTbl As Integer = sColIndex To mdString.GridName.ColumnCount - 1
                        ' Cells whose value is Nothing are skipped before ToString is called.
                        If mdString.GridName(colIndxTbl, roWcnTbl).Value IsNot Nothing Then
                            ' Unchecked means whole-cell matching; checked means the term only has
                            ' to appear somewhere inside the cell text.
                            If chkFindCell.Checked = False Then
                                ' Whole-cell test on the ToString form of the value, so a numeric
                                ' cell holding 12 matches the term "12"; case handling follows the
                                ' project's Option Compare setting.
                                If mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString = sSearchFor Then
                                    ' Assigning CurrentCell moves the grid's selection to the hit
                                    ' so the user sees it.
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    Exit Sub
                                End If
                            Else
                                ' InStr returns the 1-based position of the term or 0, and
                                ' comparing with False treats any non-zero position as a hit; e.g.
                                ' InStr(1, "abcde", "CD", Text) gives 3, a match, because
                                ' CompareMethod.Text ignores case.
                                If InStr(1, mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, sSearchFor, CompareMethod.Text) <> False Then
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                Else
                    'Column-wise search for rows after the first search
                    For colIndxTbl As Integer = 0 To mdString.GridName.ColumnCount - 1
                        If mdString.GridName(colIndxTbl, roWcnTbl).Value IsNot Nothing Then
                            If chkFindCell.Checked = False Then
                                ' Same two match modes as for the first row, applied to full rows
                                ' where the column loop begins at 0.
                                If mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString = sSearchFor Then
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    Exit Sub
                                End If
                            Else
                                If InStr(1, mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, sSearchFor, CompareMethod.Text) <> False Then
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            ' Reached only when no cell matched; the message quotes the search term back to the
            ' user.
            If sVisited = False Then
                MsgBox("Không tìm thấy chuỗi """ & sSearchFor & """ trong bảng", MsgBoxStyle.Information, "Thông báo")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same scan as Find Next, but rewrites the first matching cell, selects it and stops, so each
    ''' click performs at most one replacement.
    ''' </summary>
    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        Dim sVisited As Boolean = False
        Dim sSearchFor As String = txtSearchTerm.Text
        Dim sReplaceBy As String = txtReplacementText.Text
        'Don't search when the search field is empty
        If sSearchFor <> "" Then
            Dim sRowNo As Integer
            Dim sColIndex As Integer
            mdString.GridName.CellAfterCurrent(sRowNo, sColIndex)

            'Row-wise search
            For roWcnTbl As Integer = sRowNo To mdString.GridName.RowCount - 1
                'If the search is bing done for the first row, starting from middle , such as starting from a BTN
                If roWcnTbl = sRowNo Then
                    'Column-wise search
                    For colIndxTbl As Integer = sColIndex To mdString.GridName.ColumnCount - 1
                        If mdString.GridName(colIndxTbl, roWcnTbl).Value IsNot Nothing Then
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString = sSearchFor Then
                                    ' In whole-cell mode the entire value is overwritten with the
                                    ' replacement text, and the cell then holds a String even if
                                    ' it held a number before.
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = sReplaceBy
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    ' Leaving here limits the change to this one cell; the next
                                    ' click begins again from CellAfterCurrent.
                                    Exit Sub
                                End If
                            Else
                                If InStr(1, mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, sSearchFor, CompareMethod.Text) <> False Then
                                    ' Replace with start 1 and count -1 rewrites every
                                    ' case-insensitive occurrence inside this cell; e.g. "Abc abc"
                                    ' with "ABC" replaced by "x" becomes "x x". It is one pass
                                    ' over the old text, so a replacement containing the term
                                    ' cannot loop.
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = Replace(mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, _
                                    sSearchFor, sReplaceBy, 1, -1, CompareMethod.Text)
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                Else
                    'Column-wise search for rows after the first search
                    For colIndxTbl As Integer = 0 To mdString.GridName.ColumnCount - 1
                        If mdString.GridName(colIndxTbl, roWcnTbl).Value IsNot Nothing Then
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString = sSearchFor Then
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = sReplaceBy
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    Exit Sub
                                End If
                            Else
                                If InStr(1, mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, sSearchFor, CompareMethod.Text) <> False Then
                                    ' Same in-cell rewrite as above for cells in later rows.
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = Replace(mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, _
                                    sSearchFor, sReplaceBy, 1, -1, CompareMethod.Text)
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                    Exit Sub
                                End If

                            End If
                        End If
                    Next
                End If
            Next
            If sVisited = False Then
                MsgBox("Không tìm thấy chuỗi """ & sSearchFor & """ trong bảng", MsgBoxStyle.Information, "Thông báo")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replace All runs the same scan without exiting on a hit, so every matching cell from the
    ''' start position to the last row is rewritten. Cells before the start position stay unchanged.
    ''' </summary>
    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        Dim sVisited As Boolean = False
        Dim sSearchFor As String = txtSearchTerm.Text
        Dim sReplaceBy As String = txtReplacementText.Text
        'Don't search when the search field is empty
        If sSearchFor <> "" Then
            Dim sRowNo As Integer
            Dim sColIndex As Integer
            mdString.GridName.CellAfterCurrent(sRowNo, sColIndex)

            'Row-wise search
            For roWcnTbl As Integer = sRowNo To mdString.GridName.RowCount - 1
                'If the search is bing done for the first row, starting from middle , such as starting from a BTN
                If roWcnTbl = sRowNo Then
                    'Column-wise search
                    For colIndxTbl As Integer = sColIndex To mdString.GridName.ColumnCount - 1
                        If mdString.GridName(colIndxTbl, roWcnTbl).Value IsNot Nothing Then
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString = sSearchFor Then
                                    ' No Exit Sub follows, so the loops continue. CurrentCell is
                                    ' reassigned on each hit and ends on the last cell that was
                                    ' replaced.
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = sReplaceBy
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                End If
                            Else
                                If InStr(1, mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, sSearchFor, CompareMethod.Text) <> False Then
                                    ' Every occurrence in the cell is replaced case-insensitively,
                                    ' and scanning then moves on to the next column.
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = Replace(mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, _
                                    sSearchFor, sReplaceBy, 1, -1, CompareMethod.Text)
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                End If
                            End If
                        End If
                    Next
                Else
                    'Column-wise search for rows after the first search
                    For colIndxTbl As Integer = 0 To mdString.GridName.ColumnCount - 1
                        If mdString.GridName(colIndxTbl, roWcnTbl).Value IsNot Nothing Then
                            If chkFindCell.Checked = False Then
                                If mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString = sSearchFor Then
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = sReplaceBy
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                End If
                            Else
                                If InStr(1, mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, sSearchFor, CompareMethod.Text) <> False Then
                                    mdString.GridName(colIndxTbl, roWcnTbl).Value = Replace(mdString.GridName(colIndxTbl, roWcnTbl).Value.ToString, _
                                    sSearchFor, sReplaceBy, 1, -1, CompareMethod.Text)
                                    mdString.GridName.CurrentCell = mdString.GridName(colIndxTbl, roWcnTbl)
                                    sVisited = True
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            ' Shown only when not a single cell was replaced during the whole pass.
            If sVisited = False Then
                MsgBox("Không tìm thấy chuỗi """ & sSearchFor & """ trong bảng", MsgBoxStyle.Information, "Thông báo")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps Find Next disabled while the search box is empty, which mirrors the check done on
    ''' load.
    ''' </summary>
    Private Sub txtSearchTerm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchTerm.TextChanged
        If txtSearchTerm.Text = "" Then btnFindNext.Enabled = False Else btnFindNext.Enabled = True
    End Sub

    Private Sub btnBoqua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the box raises TextChanged, which disables Find Next before the form goes away.
        txtSearchTerm.Text = ""
        ' Dispose closes and releases the form, so a new instance is needed to search again.
        Me.Dispose()
    End Sub
End Class
