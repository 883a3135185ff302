' Manages a coordinate-entry form with two grids: one for point names and coordinates, and one for
' pairs of start and end point names. On load, the form sets the grid headers and default combo
' values, and enables the calculate menu only if both FindKey and FindSerial succeed. Soluong
' counts the filled point and edge rows into ndiem and ncanh. Sapxeptendiem and dc then work on
' the first ndiem entries of diem. Resize and close keep this window and frmDocument in step.
Imports System.Data.OleDb
Imports System.Math
Partial Friend Class frmMakeGPS
    Inherits System.Windows.Forms.Form

    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tbStandard As System.Windows.Forms.ToolStrip
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents mnuCal As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' After disposal, the document window is maximized again, as in the minimized branch of the
    ''' resize handler.
    ''' </summary>
    Private Sub frmBsmbpt_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = Windows.Forms.FormWindowState.Maximized
    End Sub
    Private Sub frmBsmbpt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing disposes the form straight away, which raises the Disposed handler above.
        Me.Dispose()
    End Sub

    Private Sub frmBsmb_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any failing line, such as a grid with fewer columns than indexed, is skipped and loading
        ' goes on.
        On Error Resume Next
        cboKTtruc.Text = "Hà Nội"
        CboMuichieu.Text = "3*"
        ' Tạo bảng nhập tọa độ điểm
        BangNhapxyh.Clear()
        BangNhapxyh.Columns(0).HeaderText = "  Tên điểm"
        BangNhapxyh.Columns(1).HeaderText = "   X2D (m)"
        BangNhapxyh.Columns(2).HeaderText = "   Y2D (m)"
        BangNhapxyh.Columns(3).HeaderText = "   h2D (m)"
        BangNhapxyh.Columns(4).HeaderText = "   H2D (m)"
        BangNhapxyh.Columns(5).HeaderText = "Gốc"
        BangNhapcanhdo.Clear()
        BangNhapcanhdo.Columns(0).HeaderText = "  Điểm đầu"
        BangNhapcanhdo.Columns(1).HeaderText = "  Điểm cuối"
        ' Or does not short-circuit, so both checks run every time. The menu is enabled only when
        ' both return True.
        If FindKey() = False Or FindSerial() = False Then
            mnuCal.Enabled = False
        Else
            mnuCal.Enabled = True
        End If
    End Sub

    Private Sub frmBsmbpt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' While minimized, this form stays on top and the document window is maximized. Any other
        ' state puts the document window back to normal size.
        If Me.WindowState = FormWindowState.Minimized Then
            frmDocument.WindowState = Windows.Forms.FormWindowState.Maximized
            Me.TopMost = True
        Else
            frmDocument.WindowState = Windows.Forms.FormWindowState.Normal
            Me.TopMost = False
        End If
    End Sub
    Private Sub Soluong()
        On Error Resume Next
        ndiem = 0
        ncanh = 0
        ' Counting stops at the first row missing a name, X or Y, so rows after a gap are ignored.
        ' For example, filled rows 0 and 1 with a blank row 2 give ndiem = 2.
        For i = 0 To BangNhapxyh.RowCount - 1
            If BangNhapxyh.Rows(i).Cells(0).Value <> Nothing And BangNhapxyh.Rows(i).Cells(1).Value <> Nothing And BangNhapxyh.Rows(i).Cells(2).Value <> Nothing Then
                ndiem = ndiem + 1
            Else
                Exit For
            End If
        Next i
        ' Edge rows are counted the same way, only up to the first row missing either endpoint.
        For i = 0 To BangNhapcanhdo.RowCount - 1
            If BangNhapcanhdo.Rows(i).Cells(0).Value <> Nothing And BangNhapcanhdo.Rows(i).Cells(1).Value <> Nothing Then
                ncanh = ncanh + 1
            Else
                Exit For
            End If
        Next i
    End Sub
    'Sắp xếp tên điểm có tên giống nhau lặp lại. Nếu không sắp xếp có thể dẫn đến một điểm có hai tọa độ
    Public Sub Sapxeptendiem(ByVal iStart As Long, ByVal iEnd As Long)
        Dim x As Long
        Dim y As Long
        Dim d As Point
        ' This exchange sort over the inclusive range iStart..iEnd compares names as strings, so
        ' repeated names end up next to each other.
        For x = iStart To iEnd - 1
            For y = x + 1 To iEnd
                If (diem(x).Ten > diem(y).Ten) Then
                    d = diem(x)
                    diem(x) = diem(y)
                    diem(y) = d
                End If
            Next y
        Next x
    End Sub
    Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
        ' Each search takes the first matching name among the first ndiem points. If a name is not
        ' found, id or ic keeps its previous value.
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

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        On Error Resume Next
        BangNhapxyh.Clear()
        BangNhapcanhdo.Clear()
    End Sub

End Class
