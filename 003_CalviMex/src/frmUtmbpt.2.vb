' Collects survey input in five grid tabs and prepares it for processing: point names with X/Y in
' metres for two point grids, start/end point pairs in two grids, and left/middle/right point
' triples in one. Load only clears the grids and sets their headers. Soluong counts the leading
' complete rows of each grid into shared counters, DocTriDo copies that many rows into the shared
' arrays diem, goc, canh and pvi, and KiemtraTendiem checks every referenced name against diem.
' The three must run in that order, since each relies on the counts or arrays filled by the one
' before.
Option Strict Off
Option Explicit On
Partial Friend Class frmUtmbpt
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage

    Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage
#End Region

    ''' <summary>
    ''' Disposing the form maximizes frmDocument again, undoing the Normal state that Resize sets
    ''' while this form is not minimized.
    ''' </summary>
    Private Sub frmUtmbpt_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmUtmbpt_FormClosing(ByVal sender As System.Object, _
                    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here raises the Disposed handler above, so frmDocument is restored on every
        ' close.
        Me.Dispose()

    End Sub
    Private Sub frmUtmb_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' With errors ignored, a failure while setting any header is skipped and the remaining
        ' grids are still prepared.
        On Error Resume Next

        BangNhapdiemgoc.Clear()
        BangNhapdiemgoc.Columns(0).HeaderText = "  Tên điểm"
        BangNhapdiemgoc.Columns(1).HeaderText = "   X (m)"
        BangNhapdiemgoc.Columns(2).HeaderText = "   Y (m)"

        BangNhapdiemmoi.Clear()
        BangNhapdiemmoi.Columns(0).HeaderText = "  Tên điểm"
        BangNhapdiemmoi.Columns(1).HeaderText = "   X (m)"
        BangNhapdiemmoi.Columns(2).HeaderText = "   Y (m)"


        BangNhappvido.Clear()
        BangNhappvido.Columns(0).HeaderText = " Điểm đầu"
        BangNhappvido.Columns(1).HeaderText = " Điểm cuối"

        BangNhapgocdo.Clear()
        BangNhapgocdo.Columns(0).HeaderText = "  Điểm trái"
        BangNhapgocdo.Columns(1).HeaderText = "  Điểm giữa"
        BangNhapgocdo.Columns(2).HeaderText = "  Điểm phải"

        BangNhapcanhdo.Clear()
        BangNhapcanhdo.Columns(0).HeaderText = "  Điểm đầu"
        BangNhapcanhdo.Columns(1).HeaderText = "  Điểm cuối"

        ' Sets the initial text of the distance accuracy box to a formula string.
        CboSSCanh.Text = "mD=+/-(a+b.ppm)"

    End Sub
    Private Sub frmUtmbpt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Minimizing keeps this form on top and maximizes frmDocument; any other window state
        ' drops TopMost and returns frmDocument to Normal.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub
    ''' <summary>
    ''' Each count covers only the unbroken run of complete rows from the top: a row counts when
    ''' every required cell is non-empty, and the first incomplete row ends that grid's count.
    ''' Example: rows 0 and 1 complete, row 2 missing Y, row 3 complete gives sdg = 2, so row 3 is
    ''' never read.
    ''' </summary>
    Private Sub Soluong()
        sdg = 0
        sdm = 0
        ngoc = 0
        ncanh = 0
        npvi = 0

        For i = 0 To BangNhapdiemgoc.RowCount - 1
            If BangNhapdiemgoc.Rows(i).Cells(0).Value <> Nothing And BangNhapdiemgoc.Rows(i).Cells(1).Value <> Nothing And BangNhapdiemgoc.Rows(i).Cells(2).Value <> Nothing Then
                sdg = sdg + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To BangNhapdiemmoi.RowCount - 1
            If BangNhapdiemmoi.Rows(i).Cells(0).Value <> Nothing And BangNhapdiemmoi.Rows(i).Cells(1).Value <> Nothing And BangNhapdiemmoi.Rows(i).Cells(2).Value <> Nothing Then
                sdm = sdm + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To BangNhappvido.RowCount - 1
            If BangNhappvido.Rows(i).Cells(0).Value <> Nothing And BangNhappvido.Rows(i).Cells(1).Value <> Nothing Then
                npvi = npvi + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To BangNhapgocdo.RowCount - 1
            If BangNhapgocdo.Rows(i).Cells(0).Value <> Nothing And BangNhapgocdo.Rows(i).Cells(1).Value <> Nothing And BangNhapgocdo.Rows(i).Cells(2).Value <> Nothing Then
                ngoc = ngoc + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To BangNhapcanhdo.RowCount - 1
            If BangNhapcanhdo.Rows(i).Cells(0).Value <> Nothing And BangNhapcanhdo.Rows(i).Cells(1).Value <> Nothing Then
                ncanh = ncanh + 1
            Else
                Exit For
            End If
        Next i
        ' nd is the number of filled diem slots and is the search range used by KiemtraTendiem.
        nd = sdm + sdg
    End Sub
    ''' <summary>
    ''' New points fill diem(0) to diem(sdm-1) and the known points follow them. Example: sdm = 3
    ''' and sdg = 2 put grid rows 0 and 1 of BangNhapdiemgoc into diem(3) and diem(4), with j
    ''' walking the grid rows while i walks the array slots.
    ''' </summary>
    Private Sub DocTriDo()
        j = 0
        For i = sdm To sdm + sdg - 1
            ' Names are trimmed so that the trimmed names compared in KiemtraTendiem can match
            ' them.
            diem(i).Ten = Trim(BangNhapdiemgoc.Rows(j).Cells(0).Value.ToString)
            diem(i).X = BangNhapdiemgoc.Rows(j).Cells(1).Value
            diem(i).Y = BangNhapdiemgoc.Rows(j).Cells(2).Value
            j = j + 1
        Next i
        For i = 0 To sdm - 1
            diem(i).Ten = Trim(BangNhapdiemmoi.Rows(i).Cells(0).Value.ToString)
            diem(i).X = BangNhapdiemmoi.Rows(i).Cells(1).Value
            diem(i).Y = BangNhapdiemmoi.Rows(i).Cells(2).Value
        Next i
        ' A zero count skips the loop, leaving earlier contents of goc, canh or pvi untouched.
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                goc(i).dt = Trim(BangNhapgocdo.Rows(i).Cells(0).Value.ToString)
                goc(i).dg = Trim(BangNhapgocdo.Rows(i).Cells(1).Value.ToString)
                goc(i).dp = Trim(BangNhapgocdo.Rows(i).Cells(2).Value.ToString)
            Next i
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                canh(i).dd = Trim(BangNhapcanhdo.Rows(i).Cells(0).Value.ToString)
                canh(i).dc = Trim(BangNhapcanhdo.Rows(i).Cells(1).Value.ToString)
            Next i
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                pvi(i).dd = Trim(BangNhappvido.Rows(i).Cells(0).Value.ToString)
                pvi(i).dc = Trim(BangNhappvido.Rows(i).Cells(1).Value.ToString)
            Next i
        End If
    End Sub
    ''' <summary>
    ''' On the first name not found among diem(0) to diem(nd-1), it shows a message, selects the
    ''' offending cell, switches to its tab and sets Coloi to True, then stops. It never sets Coloi
    ''' to False, so a False value has to be in place before the call.
    ''' </summary>
    Private Sub KiemtraTendiem()
        On Error Resume Next

        If npvi <> 0 Then
            For i = 0 To npvi - 1
                For j = 0 To 1
                    ' k acts as a found flag, reset for each cell and set to 1 by any matching
                    ' point name.
                    k = 0
                    For ii = 0 To nd - 1
                        If Trim(BangNhappvido.Rows(i).Cells(j).Value.ToString) = diem(ii).Ten Then k = 1
                    Next ii
                    If k = 0 Then
                        MsgBox("Điểm " & BangNhappvido.Rows(i).Cells(j).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")

                        BangNhappvido.CurrentCell = BangNhappvido.Rows(i).Cells(j)
                        ' Tab index 2 is selected so the flagged cell in BangNhappvido is visible.
                        SSTab1.SelectedIndex = 2
                        Coloi = True
                        Exit Sub
                    End If
                Next j
            Next i
        End If
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                ' Angle rows have three name cells, so all three columns are checked.
                For j = 0 To 2
                    k = 0
                    For ii = 0 To nd - 1
                        If Trim(BangNhapgocdo.Rows(i).Cells(j).Value.ToString) = diem(ii).Ten Then k = 1
                    Next ii
                    If k = 0 Then
                        MsgBox("Điểm " & BangNhapgocdo.Rows(i).Cells(j).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                        BangNhapgocdo.CurrentCell = BangNhapgocdo.Rows(i).Cells(j)
                        ' Tab index 3 is selected for a wrong name in BangNhapgocdo.
                        SSTab1.SelectedIndex = 3
                        Coloi = True
                        Exit Sub
                    End If
                Next j
            Next i
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                For j = 0 To 1
                    k = 0
                    For ii = 0 To nd - 1
                        If Trim(BangNhapcanhdo.Rows(i).Cells(j).Value.ToString) = diem(ii).Ten Then k = 1
                    Next ii
                    If k = 0 Then
                        MsgBox("Điểm " & BangNhapcanhdo.Rows(i).Cells(j).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")

                        BangNhapcanhdo.CurrentCell = BangNhapcanhdo.Rows(i).Cells(j)
                        ' Tab index 4 is selected for a wrong name in BangNhapcanhdo.
                        SSTab1.SelectedIndex = 4
                        Coloi = True
                        Exit Sub
                    End If
                Next j
            Next i
        End If
    End Sub
End Class
