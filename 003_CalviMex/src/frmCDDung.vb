' Reads a levelling network from two grids: known benchmarks with their heights in Bang1, and
' observed height differences in Bang2 with a route length or station count for each. DocTriDo
' must run first, because it fills the shared diem and trido arrays and the counts ng, ndo, nd and
' nxd that every later routine loops over. It also reorders diem so the unknown points come first,
' flagged ma = 0, and the known ones follow, flagged ma = 1. TinhDoCaoGanDung then carries heights
' outward from known points to give provisional values. LPTC and SSTP_hi work on a packed
' symmetric matrix R, indexed through ir, using the coefficient vector a built from the two point
' indices that st finds.
Imports System.Math
Partial Friend Class frmCDDung
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents optminimet As System.Windows.Forms.RadioButton
    Public WithEvents optmet As System.Windows.Forms.RadioButton
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents cmdKiemtra As System.Windows.Forms.Button
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents txtmo As System.Windows.Forms.TextBox
    Public WithEvents labn As System.Windows.Forms.Label
    Public WithEvents Line2 As System.Windows.Forms.Label
    Public WithEvents Line3 As System.Windows.Forms.Label
    Public WithEvents labL As System.Windows.Forms.Label
#End Region
    Private Sub frmCDDung_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub
    Private Sub frmCDDung_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles Me.FormClosing
        ' Disposing here also raises the Disposed handler, which maximizes frmDocument again.
        Me.Dispose()
    End Sub
    Private Sub frmCDDung_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles MyBase.Load
        Bang1.Clear()
        Bang1.Columns(0).HeaderText = "    Tên điểm"
        Bang1.Columns(1).HeaderText = "Độ cao (m)"

        Bang2.Clear()
        Bang2.Columns(0).HeaderText = "Đ.sau(i)"
        Bang2.Columns(1).HeaderText = "Đ.trước(j)"
        Bang2.Columns(2).HeaderText = " hij (m)"
        ' Column 3 holds the weighting quantity: route length in km, or the number of stations,
        ' depending on the chosen option.
        If optBStheotuyen.Checked = True Then
            Bang2.Columns(3).HeaderText = "S (km)"
        Else
            Bang2.Columns(3).HeaderText = "(n) trạm"
        End If

        Bang3.Clear()

    End Sub
    Private Sub frmCDDung_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' While minimized, this form stays on top and frmDocument is maximized; restoring the form
        ' puts both windows back to normal.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Counts only the leading run of complete rows, so a row with a missing required cell ends the
    ''' count even if filled rows follow it.
    ''' </summary>
    Private Sub Soluong()
        ng = 0 : ndo = 0
        For i = 0 To Bang1.RowCount - 1 Step 1
            If (Bang1.Rows(i).Cells(0).Value <> Nothing) And (Bang1.Rows(i).Cells(1).Value <> Nothing) Then
                ng = ng + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To Bang2.RowCount - 1 Step 1
            If (Bang2.Rows(i).Cells(0).Value <> Nothing) And (Bang2.Rows(i).Cells(1).Value <> Nothing) And (Bang2.Rows(i).Cells(2).Value <> Nothing) Then
                ndo = ndo + 1
            Else
                Exit For
            End If
        Next i
        ' ReDim gives indices 0 to ng and 0 to ndo, one slot more than the counts.
        ReDim diem(ng)
        ReDim trido(ndo)
    End Sub
    Private Sub DocTriDo()
        On Error GoTo loi
        Soluong()
        For i = 0 To ng - 1 Step 1
            diem(i).Ten = Bang1.Rows(i).Cells(0).Value
            diem(i).H = Bang1.Rows(i).Cells(1).Value
        Next i
        TongSN = 0
        For i = 0 To ndo - 1 Step 1
            trido(i).ds = Bang2.Rows(i).Cells(0).Value
            trido(i).dt = Bang2.Rows(i).Cells(1).Value
            If optmet.Checked = True Then
                trido(i).hi = Bang2.Rows(i).Cells(2).Value
            Else
                ' Input in millimetres is converted to metres, so 1523 becomes 1.523.
                trido(i).hi = Bang2.Rows(i).Cells(2).Value / 1000
            End If
            trido(i).sn = Bang2.Rows(i).Cells(3).Value
            ' A zero or negative weight quantity stops the read, selects the offending cell on the
            ' second tab and sets Coloi.
            If trido(i).sn > 0 Then
                TongSN = TongSN + trido(i).sn
            Else
                If optBStheotuyen.Checked = True Then
                    MsgBox("Trị đo thứ " & CStr(i + 1) & " có khoảng cách âm đề nghị kiểm tra lại", MsgBoxStyle.Critical, "Báo lỗi")
                Else
                    MsgBox("Trị đo thứ " & CStr(i + 1) & " có số trạm âm đề nghị kiểm tra lại", MsgBoxStyle.Critical, "Báo lỗi")
                End If
                SSTab1.SelectedIndex = 1
                Bang2.CurrentCell = Bang2(3, i)
                Coloi = True
                Exit Sub
            End If
        Next i
        'Tim diem moi
        nd = ng
        ' Each back or fore point name not yet in diem is appended, so nd grows by one for each
        ' distinct new name.
        For i = 0 To ndo - 1 Step 1
            For j = 0 To nd - 1 Step 1
                If trido(i).ds = diem(j).Ten Then GoTo 1
            Next j
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).Ten = trido(i).ds
            nd = nd + 1
1:
            For j = 0 To nd - 1 Step 1
                If trido(i).dt = diem(j).Ten Then GoTo 2
            Next j
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).Ten = trido(i).dt
            nd = nd + 1
2:
        Next i
        ' Example: with 3 known points and 2 new names X and Y, nd = 5 and nxd = 2. The new names
        ' are moved to slots 0 to 1 with ma = 0.
        nxd = nd - ng
        For i = 0 To nxd - 1 Step 1
            diem(i).Ten = diem(i + ng).Ten
            diem(i).ma = 0
        Next i
        ' The known points are read again from Bang1 into slots nxd onward, because the move above
        ' overwrote the first slots. The example above gives X, Y, A, B, C.
        For i = nxd To nd - 1 Step 1
            diem(i).Ten = Bang1.Rows(i - nxd).Cells(0).Value
            diem(i).H = Bang1.Rows(i - nxd).Cells(1).Value
            diem(i).ma = 1
        Next i
        Exit Sub
loi:    Coloi = True
        MsgBox("Có lỗi tìm điểm mới đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    ''' <summary>
    ''' Sets the shared i1 and i2 to the diem indices of the back and fore point names; a name that
    ''' is not found leaves the previous value in place.
    ''' </summary>
    Private Sub st(ByRef Diemsau As String, ByRef Diemtruoc As String)
        On Error Resume Next
        For k = 0 To nd - 1 Step 1
            If diem(k).Ten = Diemsau Then i1 = k : Exit For
        Next k
        For k = 0 To nd - 1 Step 1
            If diem(k).Ten = Diemtruoc Then i2 = k : Exit For
        Next k
    End Sub
    ''' <summary>
    ''' Repeats passes over all observations until all nxd unknown points have a height.
    ''' </summary>
    Private Sub TinhDoCaoGanDung()
        On Error Resume Next
        ii = 0
        Do
            Dim iitruoc As Integer = ii
            For i = 0 To ndo - 1 Step 1
                st(trido(i).ds, trido(i).dt)
                ' Only observations with exactly one known end are used. For a known back point,
                ' fore height = back height + h, so A = 10.000 with h = 1.250 gives X = 11.250.
                ' Otherwise back height = fore height − h.
                If (diem(i1).ma + diem(i2).ma) = 1 And diem(i1).ma = 1 Then
                    diem(i2).H = diem(i1).H + trido(i).hi
                    diem(i2).ma = 1
                    ii = ii + 1
                Else
                    If (diem(i1).ma + diem(i2).ma) = 1 Then
                        diem(i1).H = diem(i2).H - trido(i).hi
                        diem(i1).ma = 1
                        ii = ii + 1
                    End If
                End If
            Next i
            ' If a full pass fixes no new point while some are still unknown, those points cannot
            ' be reached from any benchmark, so the loop reports an error instead of repeating
            ' forever.
            If ii = iitruoc And ii < nxd Then
                Coloi = True
                MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
                Exit Do
            End If
        Loop Until ii = nxd
    End Sub
    Private Sub LPTC()
        On Error Resume Next
        For ii = 0 To nd - 1 Step 1
            For jj = ii To nd Step 1
                ' Adds a(ii)·a(jj)/sn into the upper triangle, where element (row ii, column jj)
                ' is stored at R(ii + ir(jj)). The weight comes from observation i, taken from the
                ' shared index.
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) / trido(i).sn
            Next jj
        Next ii
    End Sub
    ''' <summary>
    ''' For each observation, builds a with −1 at the back point and +1 at the fore point, then
    ''' forms the quadratic form aᵀ·R·a in P(i).
    ''' </summary>
    Private Sub SSTP_hi()
        On Error Resume Next
        For i = 0 To ndo - 1 Step 1
            For j = 0 To nd Step 1
                a(j) = 0
            Next j
            st(trido(i).ds, trido(i).dt)
            If i1 < nd Then a(i1) = -1
            If i2 < nd Then a(i2) = 1
            P(i) = 0
            For j = 0 To nd - 1 Step 1
                s = 0
                For k = 0 To nd - 1 Step 1
                    ' Only the upper triangle is stored, so the index pair is swapped when k > j
                    ' to read the mirrored element.
                    If j >= k Then
                        s = s + a(k) * R(k + ir(j))
                    Else
                        s = s + a(k) * R(j + ir(k))
                    End If
                Next k
                P(i) = P(i) + s * a(j)
            Next j
        Next i
    End Sub
End Class
