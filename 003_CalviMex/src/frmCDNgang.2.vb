' Sets up a data-entry form with four grids: control points, starting azimuths, measured angles
' and measured distances. On load, the form relabels the grid columns and sets default text in
' three combo boxes. Soluong scans each grid from the top and stores how many leading rows are
' complete in the shared counters sdg, npvi, ngoc and ncanh. The form also keeps frmDocument's
' window state in step with its own minimize, restore and dispose.
Imports CalviMex.Common
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports VBRUN
Imports System.Math

Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Once the form is gone, frmDocument is put back to maximized, matching what Resize does when
    ''' this form is minimized.
    ''' </summary>
    Private Sub frmCDNgang_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Closing disposes the form directly, which in turn raises the Disposed handler above.
    ''' </summary>
    Private Sub frmCDNgang_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    
    Private Sub frmCDNgang_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Under On Error Resume Next, a failing header assignment is skipped silently and the rest
        ' of the setup still runs.
        On Error Resume Next
        BangNhapdiemgoc.Clear()
        BangNhapdiemgoc.Columns(0).HeaderText = "  Tên điểm"
        BangNhapdiemgoc.Columns(1).HeaderText = "   X (m)"
        BangNhapdiemgoc.Columns(2).HeaderText = "   Y (m)"

        BangNhappvigoc.Clear()
        BangNhappvigoc.Columns(0).HeaderText = " Điểm đầu"
        BangNhappvigoc.Columns(1).HeaderText = " Điểm cuối"
        BangNhappvigoc.Columns(2).HeaderText = " Trị đo"

        BangNhapgocdo.Clear()
        BangNhapgocdo.Columns(0).HeaderText = "  Điểm trái"
        BangNhapgocdo.Columns(1).HeaderText = "  Điểm giữa"
        BangNhapgocdo.Columns(2).HeaderText = "  Điểm phải"
        BangNhapgocdo.Columns(3).HeaderText = "  Góc đo"

        BangNhapcanhdo.Clear()
        BangNhapcanhdo.Columns(0).HeaderText = "  Điểm đầu"
        BangNhapcanhdo.Columns(1).HeaderText = "  Điểm cuối"
        BangNhapcanhdo.Columns(2).HeaderText = "Cạnh đo(m)"

        ' These strings are only the starting text of the combo boxes; the user can change them.
        CboSSCanh.Text = "mD=+/-(a+b.ppm)"
        CboPhepchieu.Text = "UTM 3*"
        CboCapluoi.Text = "Cấp 2"
    End Sub

    Private Sub frmCDNgang_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' While minimized, the form stays on top and frmDocument fills the window; any other state
        ' returns frmDocument to normal size.
        If Me.WindowState = Windows.Forms.FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub Soluong()
        On Error Resume Next
        sdg = 0
        ngoc = 0
        ncanh = 0
        npvi = 0
        ' Counting stops at the first incomplete row, so if rows 0 and 1 are complete, row 2 lacks
        ' Y and row 3 is complete, sdg is 2.
        For i = 0 To BangNhapdiemgoc.RowCount - 1
            If CoGiatri(BangNhapdiemgoc.Rows(i).Cells(0).Value) And CoGiatri(BangNhapdiemgoc.Rows(i).Cells(1).Value) And CoGiatri(BangNhapdiemgoc.Rows(i).Cells(2).Value) Then
                sdg = sdg + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To BangNhappvigoc.RowCount - 1
            If CoGiatri(BangNhappvigoc.Rows(i).Cells(0).Value) And CoGiatri(BangNhappvigoc.Rows(i).Cells(1).Value) And CoGiatri(BangNhappvigoc.Rows(i).Cells(2).Value) Then
                npvi = npvi + 1
            Else
                Exit For
            End If
        Next i
        ' Angle rows need four cells to pass CoGiatri, not three.
        For i = 0 To BangNhapgocdo.RowCount - 1
            If CoGiatri(BangNhapgocdo.Rows(i).Cells(0).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(1).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(2).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(3).Value) Then
                ngoc = ngoc + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To BangNhapcanhdo.RowCount - 1
            If CoGiatri(BangNhapcanhdo.Rows(i).Cells(0).Value) And CoGiatri(BangNhapcanhdo.Rows(i).Cells(1).Value) And CoGiatri(BangNhapcanhdo.Rows(i).Cells(2).Value) Then
                ncanh = ncanh + 1
            Else
                Exit For
            End If
        Next i
    End Sub
End Class
