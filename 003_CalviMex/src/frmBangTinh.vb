''' <summary>
''' Chuyển đổi định dạng file: opens a text data file into a Bang table (one line a row, fields
''' split as TachXau splits them), lets the user edit it and drag or copy columns into a new order
''' with Bang's own menu, and saves the rows back as text in the columns' shown order.
''' </summary>
Friend Class frmBangTinh

    Private Sub frmBangTinh_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Bang builds its menu but does not attach it to the grid.
        Bang1.Grid.ContextMenuStrip = Bang1.ContextMenuStrip1
    End Sub

    Private Sub mnuMo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMo.Click
        Dim dong As String
        Dim n, c As Integer
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu"
            .Filter = "Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FileName = ""
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        Bang1.Grid.Rows.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        Do While Not EOF(1)
            dong = LineInput(1)
            If Trim(dong) <> "" Then
                TachXau(dong)
                ' Column 0 holds the row number, so a line of k fields needs k + 1 columns.
                Do While Bang1.Grid.ColumnCount < UBound(MangXau) + 2
                    Dim cot As New DataGridViewTextBoxColumn
                    cot.SortMode = DataGridViewColumnSortMode.NotSortable
                    Bang1.Grid.Columns.Add(cot)
                Loop
                Bang1.Grid.Rows.Add()
                Bang1.Grid(0, n).Value = n + 1
                For c = 0 To UBound(MangXau)
                    Bang1.Grid(c + 1, n).Value = MangXau(c)
                Next
                n += 1
            End If
        Loop
        FileClose(1)
        Me.Text = "Chuyển đổi định dạng file - " & dlgCommonDialogOpen.FileName
    End Sub

    Private Sub mnuLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLuu.Click
        Dim dong As String
        Dim r, c As Integer
        ' Column indexes in the order they are shown, so a dragged column is saved where it stands.
        Dim cot(Bang1.Grid.ColumnCount - 1) As Integer
        For c = 0 To Bang1.Grid.ColumnCount - 1
            cot(Bang1.Grid.Columns(c).DisplayIndex) = c
        Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp số liệu"
            .Filter = "Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        For r = 0 To Bang1.Grid.RowCount - 1
            If Not Bang1.Grid.Rows(r).IsNewRow Then
                dong = ""
                For c = 0 To UBound(cot)
                    ' Column 0 is the row number and is not part of the data.
                    If cot(c) > 0 Then dong = dong & " " & Trim(CStr(Bang1.Grid(cot(c), r).Value))
                Next
                If Trim(dong) <> "" Then PrintLine(1, Trim(dong))
            End If
        Next
        FileClose(1)
    End Sub
End Class
