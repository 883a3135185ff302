Partial Friend Class frmMakeGPS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets id and ic to the diem() indexes of the edge's two end points, found by name (as frmBientapGPS.dc).
    ''' </summary>
    Private Sub dtim(ByRef Diemdau As String, ByRef Diemcuoi As String)
        For k = 0 To ndiem - 1
            If diem(k).Ten = Diemdau Then
                id = k
                Exit For
            End If
        Next k
        For k = 0 To ndiem - 1
            If diem(k).Ten = Diemcuoi Then
                ic = k
                Exit Sub
            End If
        Next k
    End Sub
End Class
