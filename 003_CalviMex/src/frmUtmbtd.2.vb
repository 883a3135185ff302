' Reads named points with X and Y coordinates in metres from two grids, plus rows of point-name
' pairs and triples from three more grids, into shared arrays. Soluong counts the leading complete
' rows of each grid into sdg, sdm, npvi, ngoc and ncanh and sets nd to the total number of points.
' DocTriDo then copies the grid contents into diem, goc, canh and pvi. KiemtraTendiem checks every
' name in the pair and triple grids against diem. These three must run in that order, because each
' one uses counts or arrays filled by the one before it. The form also keeps frmDocument's window
' state in step with its own.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmUtmbtd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KiemtraTendiem selects tab index 2, 3 or 4 to show the grid holding a bad name, so the page
    ''' order has to keep matching those indices.
    ''' </summary>
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Closing runs FormClosing, which disposes the form, so frmDocument is always maximized again
    ''' once this form goes away.
    ''' </summary>
    Private Sub frmUtmbtd_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub
    Private Sub frmUtmbtd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub frmUtmbtd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Resume Next keeps the rest of the grid setup running if any Clear call or column index
        ' fails.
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
        ' Sets the default text of the combo box.
        CboSSCanh.Text = "mD=+/-(a+b.ppm)"

    End Sub
    Private Sub frmUtmbtd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' This pairs with the Disposed handler, which restores the maximized state on close.
        If WindowState = System.Windows.Forms.FormWindowState.Minimized Then ' If the form was minimized
            TopMost = True
            frmDocument.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Else ' Else (this means the form isn't minimized)
            TopMost = False
            frmDocument.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
    End Sub
    ''' <summary>
    ''' Each grid is counted only up to the first row with an empty required cell. For example, if
    ''' rows 0 and 1 are filled, row 2 has no Y and row 3 is filled, sdg becomes 2 and row 3 is
    ''' ignored.
    ''' </summary>
    Private Sub Soluong()
        Dim Kiemtra As Boolean

        sdg = 0
        sdm = 0
        ngoc = 0
        ncanh = 0
        npvi = 0

        For i = 0 To BangNhapdiemgoc.RowCount - 1
            ' With Option Strict Off this comparison is late-bound, so a cell holding an empty
            ' string counts as empty just as Nothing does. Because the test uses And rather than
            ' AndAlso, all the cells are read.
            Kiemtra = BangNhapdiemgoc.Rows(i).Cells(0).Value <> Nothing And _
                     BangNhapdiemgoc.Rows(i).Cells(1).Value <> Nothing And _
                     BangNhapdiemgoc.Rows(i).Cells(2).Value <> Nothing
            If Kiemtra = True Then
                sdg = sdg + 1
            Else
                Exit For
            End If
        Next i

        For i = 0 To BangNhapdiemmoi.RowCount - 1
            Kiemtra = BangNhapdiemmoi.Rows(i).Cells(0).Value <> Nothing And _
                     BangNhapdiemmoi.Rows(i).Cells(1).Value <> Nothing And _
                     BangNhapdiemmoi.Rows(i).Cells(2).Value <> Nothing
            If Kiemtra = True Then
                sdm = sdm + 1
            Else
                Exit For
            End If
        Next i

        For i = 0 To BangNhappvido.RowCount - 1
            Kiemtra = BangNhappvido.Rows(i).Cells(0).Value <> Nothing And _
                     BangNhappvido.Rows(i).Cells(1).Value <> Nothing
            If Kiemtra = True Then
                npvi = npvi + 1
            Else
                Exit For
            End If
        Next i

        For i = 0 To BangNhapgocdo.RowCount - 1
            Kiemtra = BangNhapgocdo.Rows(i).Cells(0).Value <> Nothing And _
                     BangNhapgocdo.Rows(i).Cells(1).Value <> Nothing And _
                     BangNhapgocdo.Rows(i).Cells(2).Value <> Nothing
            If Kiemtra = True Then
                ngoc = ngoc + 1
            Else
                Exit For
            End If
        Next i


        For i = 0 To BangNhapcanhdo.RowCount - 1
            Kiemtra = BangNhapcanhdo.Rows(i).Cells(0).Value <> Nothing And _
                     BangNhapcanhdo.Rows(i).Cells(1).Value <> Nothing
            If Kiemtra = True Then
                ncanh = ncanh + 1
            Else
                Exit For
            End If
        Next i

        ' nd is the number of entries in diem that DocTriDo fills and that KiemtraTendiem
        ' searches.
        nd = sdm + sdg

    End Sub
    ''' <summary>
    ''' Soluong must run first. The arrays must already hold at least nd, ngoc, ncanh and npvi
    ''' entries respectively. There is no error handler here, so a coordinate that CDbl cannot
    ''' convert raises an exception to the caller.
    ''' </summary>
    Private Sub DocTriDo()
        j = 0
        ' The second-grid points go after the first sdm slots. With sdm = 3 and sdg = 2, grid rows
        ' 0 and 1 land in diem(3) and diem(4), and j tracks the grid row while i tracks the array
        ' slot.
        For i = sdm To ((sdm + sdg) - 1)
            diem(i).Ten = Trim$(BangNhapdiemgoc.Rows(j).Cells(0).Value.ToString)
            diem(i).x = CDbl(BangNhapdiemgoc.Rows(j).Cells(1).Value)
            diem(i).y = CDbl(BangNhapdiemgoc.Rows(j).Cells(2).Value)
            ' ma separates the two sources: 1 for rows from BangNhapdiemgoc and 0 for rows from
            ' BangNhapdiemmoi.
            diem(i).ma = 1
            j = j + 1
        Next i
        ' Entries from BangNhapdiemmoi take slots 0 to sdm-1, so each array index equals its grid
        ' row index.
        For i = 0 To sdm - 1
            diem(i).Ten = Trim$(BangNhapdiemmoi.Rows(i).Cells(0).Value.ToString)
            diem(i).x = CDbl(BangNhapdiemmoi.Rows(i).Cells(1).Value)
            diem(i).y = CDbl(BangNhapdiemmoi.Rows(i).Cells(2).Value)
            diem(i).ma = 0
        Next i

        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                ' Names are trimmed here and again in KiemtraTendiem, so leading or trailing
                ' spaces never cause a mismatch.
                goc(i).dt = Trim$(BangNhapgocdo.Rows(i).Cells(0).Value.ToString)
                goc(i).dg = Trim$(BangNhapgocdo.Rows(i).Cells(1).Value.ToString)
                goc(i).dp = Trim$(BangNhapgocdo.Rows(i).Cells(2).Value.ToString)
            Next i
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                canh(i).dd = Trim$(BangNhapcanhdo.Rows(i).Cells(0).Value.ToString)
                canh(i).dc = Trim$(BangNhapcanhdo.Rows(i).Cells(1).Value.ToString)
            Next i
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                pvi(i).dd = Trim$(BangNhappvido.Rows(i).Cells(0).Value.ToString)
                pvi(i).dc = Trim$(BangNhappvido.Rows(i).Cells(1).Value.ToString)
            Next i

        End If
    End Sub
    ''' <summary>
    ''' Each name cell is compared by a linear scan over all nd entries of diem, and the comparison
    ''' is exact and case-sensitive. The grids are checked in a fixed order: BangNhappvido, then
    ''' BangNhapgocdo, then BangNhapcanhdo. Only the first unknown name is reported. This routine
    ''' only ever sets Coloi to True and never clears it.
    ''' </summary>
    Private Sub KiemtraTendiem()

        Dim Trung As Boolean
        ' If reading a cell fails, execution resumes at the next line, leaving Trung False so that
        ' the cell is treated as not matching.
        On Error Resume Next
        If npvi <> 0 Then
            ' Loops over the npvi rows counted by Soluong.
            For i = 0 To npvi - 1
                For j = 0 To 1
                    ' k works as a found flag for the current cell. The scan does not stop at the
                    ' first match, so k stays 1 once any entry of diem matches.
                    k = 0
                    For ii = 0 To nd - 1
                        Trung = False
                        Trung = (Trim$(BangNhappvido.Rows(i).Cells(j).Value.ToString) = diem(ii).Ten)
                        If Trung Then
                            k = 1
                        End If
                    Next ii
                    If k = 0 Then
                        MsgBox("Điểm " & BangNhappvido.Rows(i).Cells(j).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                        ' The current cell is moved to the bad name and the tab holding that grid
                        ' is selected, so the user lands on the entry to correct.
                        BangNhappvido.CurrentCell = BangNhappvido.Rows(i).Cells(j)
                        SSTab1.SelectedIndex = 2
                        Coloi = True
                        Exit Sub
                    End If
                Next j
            Next i
        End If
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                For j = 0 To 2
                    k = 0
                    For ii = 0 To nd - 1
                        Trung = False
                        ' This check uses the same flag logic as the earlier loop, over the three
                        ' columns of each triple row. A failure selects tab 3.
                        Trung = (Trim$(BangNhapgocdo.Rows(i).Cells(j).Value.ToString) = diem(ii).Ten)
                        If Trung Then
                            k = 1
                        End If
                    Next ii
                    If k = 0 Then
                        MsgBox("Điểm " & BangNhapgocdo.Rows(i).Cells(j).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                        BangNhapgocdo.CurrentCell = BangNhapgocdo.Rows(i).Cells(j)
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
                        Trung = False
                        ' This is the last check, over the two columns of BangNhapcanhdo. A
                        ' failure selects tab 4.
                        Trung = (Trim$(BangNhapcanhdo.Rows(i).Cells(j).Value.ToString) = diem(ii).Ten)
                        If Trung Then
                            k = 1
                        End If
                    Next ii
                    If k = 0 Then
                        MsgBox("Điểm " & BangNhapcanhdo.Rows(i).Cells(j).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                        BangNhapcanhdo.CurrentCell = BangNhapcanhdo.Rows(i).Cells(j)
                        SSTab1.SelectedIndex = 4
                        Coloi = True
                        Exit Sub
                    End If
                Next j
            Next i
        End If

    End Sub
End Class
