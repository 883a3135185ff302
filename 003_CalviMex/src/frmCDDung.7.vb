' Keeps the first and third tabs of the levelling form in step with user actions: it renames the
' height column to metres or millimetres, rebuilds the point-name list and route grid Bang3 when
' the third tab opens, and lets the user fill Bang3 column by column from that list. Bang3 grows a
' fresh column whenever its last one is edited, and the two structures are its data records.
Imports System.Drawing.Printing
Imports Microsoft.Win32

Partial Class frmCDDung
    Inherits System.Windows.Forms.Form

#Region "Các thủ tục xử lý trên Form"
#Region "I. Nhóm 1: Các thủ tục trên Sheet tùy chọn"
    '----------------------------------ĐỒNG BỘ TÊN GỌI CỘT CAO ĐỘ-------------------------------------------
    Private Sub optminimet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optminimet.CheckedChanged
        ' The header reads optmet, not the sender, so it shows "hij (m)" whenever optmet is
        ' checked and "hij(mm)" otherwise.
        If optmet.Checked = True Then
            Bang2.Columns(2).HeaderCell.Value = "hij (m)"
        Else
            Bang2.Columns(2).HeaderCell.Value = "hij(mm)"
        End If
    End Sub
#End Region

#Region "II.Nhóm 2: Thủ tục  xử lý trên SSTB"
    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        If SSTab1.SelectedIndex = 2 Then
            lstTendiem.Items.Clear()
            ' Soluong and DocTriDo run before the loop, so the list is built from the nd and diem
            ' values they leave.
            Soluong()
            DocTriDo()
            For i = 0 To nd - 1
                lstTendiem.Items.Add(diem(i).Ten)
            Next
            If nd > 0 Then
                ' Three spare rows follow the points, e.g. nd = 5 gives 8 rows; with nd = 0 the
                ' row count is left unchanged.
                Bang3.RowCount = nd + 3
            End If
            For i = 0 To Bang3.RowCount - 1
                Bang3.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next
            For i = 0 To Bang3.ColumnCount - 1
                Bang3.Columns(i).HeaderText = "Tuyến " & CStr(i + 1)
            Next
        End If
    End Sub
#End Region
#End Region
#Region "III.Nhóm 3:Các sự kiện trên đối tượng"
#Region "CÁC SỰ KIỆN TRÊN ĐỐI TƯỢNG Trên Bang3"
    Private Sub lstTendiem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstTendiem.KeyPress
        On Error Resume Next
        Dim KeyAscii As Int16 = CShort(Asc(e.KeyChar))
        ' Only Enter (code 13) acts; On Error Resume Next silently skips the step if no grid cell
        ' or list item is selected.
        If KeyAscii = 13 Then
            For i = 0 To Bang3.RowCount - 1
                If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                    Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString()
                    Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                    Exit For
                End If
            Next
            ' Moving the selection down lets repeated Enter presses copy the list into the column
            ' in order.
            If lstTendiem.SelectedIndex < lstTendiem.Items.Count - 1 Then
                lstTendiem.SetSelected(lstTendiem.SelectedIndex + 1, True)
            End If
        End If
    End Sub

    Private Sub lstTendiem_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTendiem.MouseDoubleClick
        On Error Resume Next
        For i = 0 To Bang3.RowCount - 1
            If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString()
                Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                Exit For
            End If
        Next
    End Sub
#End Region

    Private Sub Bang3_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang3.CellValueChanged
        ' Editing the last column appends another, so an empty column is always there for a new
        ' route.
        If e.ColumnIndex = Bang3.ColumnCount - 1 Then
            Bang3.ColumnCount = Bang3.ColumnCount + 1
        End If
    End Sub

    Private Sub Bang3_ColumnAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Bang3.ColumnAdded
        ' Sorting is turned off so a header click cannot reorder the points entered in a route.
        Bang3.Columns(e.Column.Index).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

#End Region
    Private Structure TridoChenhCao
        Dim ds As String
        Dim dt As String
        Dim hi As Double
        Dim sn As Double
    End Structure
    ''' <summary>
    ''' ma is Int16, so it only holds values from -32768 to 32767.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim ma As Int16
        Dim H As Double
    End Structure

End Class
