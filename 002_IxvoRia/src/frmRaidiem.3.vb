' Orders the grid's columns by on-screen position and, when the form closes, saves its point and
' text options to a registry key for this form before saving the recent list.
Partial Class frmRaidiem
    Inherits System.Windows.Forms.Form

#Region "Nội suy order cho datagrid view"
    Private Sub SortIndex()
        ' ReDim allocates ColumnCount + 1 entries, so the last slot stays default and is never
        ' filled or sorted.
        ReDim id(Grid.ColumnCount)
        Dim i As Integer
        For i = 0 To Grid.ColumnCount - 1
            id(i).id = Grid.Columns(i).Index
            id(i).did = Grid.Columns(i).DisplayIndex
        Next
        Dim j As Integer, temp As Index
        ' Exchange sort ascending by DisplayIndex, so id(k).id is the column shown at position k;
        ' display indexes 2,0,1 give ids 1,2,0.
        For i = 0 To Grid.ColumnCount - 2
            For j = i + 1 To Grid.ColumnCount - 1
                If id(i).did > id(j).did Then
                    temp = id(i)
                    id(i) = id(j)
                    id(j) = temp
                End If
            Next
        Next
    End Sub

#End Region
#Region "Store value when form closed"
    Private Sub frmRaidiem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\App\", True)
        If regKey IsNot Nothing Then regKey.Close()
        ' CreateSubKey opens the key if it exists, and the form name in the path keeps each form's
        ' settings apart.
        regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\App\dpfc-" & Me.Name)
        regKey.SetValue("PointAttibute", rdPointAttribute.Checked)
        ' Stays 0 when no style button is checked.
        Dim Style As Integer = 0
        If rdPointStyle1.Checked Then Style = 1
        If rdPointStyle2.Checked Then Style = 2
        If rdPointStyle3.Checked Then Style = 3
        regKey.SetValue("PointStyle", Style)
        regKey.SetValue("HeightText", txtHeight.Text)
        regKey.SetValue("WithText", txtWidth.Text)
        regKey.SetValue("Accuracy", cbHformat.Text)
        regKey.Close()
        mruList.Save()
        Dispose()
    End Sub

#End Region
End Class
