''' <summary>
''' Shows this machine's hardware identification as the licence code reads it (InfoPC, the source
''' frmDangky uses), read-only.
''' </summary>
Public Class frmHardware

    Private Sub frmHardware_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A failing query leaves the box empty, as in frmDangky.
        On Error Resume Next
        txtHardware.Text = Trim$(InfoPC("Win32_DiskPartition", "NumberOfBlocks"))
    End Sub
End Class
