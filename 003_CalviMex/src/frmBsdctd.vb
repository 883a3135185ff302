Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Friend Class frmBsdctd
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents optminimet As System.Windows.Forms.RadioButton
	Public WithEvents optmet As System.Windows.Forms.RadioButton
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents cmdKiemtra As System.Windows.Forms.Button
#End Region 
    'Biến của sơ đồ bình sai đo cao tự do
    'Bo sung do cao dieu tra co doi luoi tu do
    'He phuong trinh chuan
    'All data
    Private Sub Soluong()
        ng = 0 : ndo = 0
        For i = 0 To Bang1.RowCount - 1
            ' Counting stops at the first row with an empty cell, so rows after a gap are ignored.
            If Bang1.Rows(i).Cells(0).Value <> Nothing And Bang1.Rows(i).Cells(1).Value <> Nothing Then ng = ng + 1 Else Exit For
        Next
        For i = 0 To Bang2.RowCount - 1
            If Bang2.Rows(i).Cells(0).Value <> Nothing And Bang2.Rows(i).Cells(1).Value <> Nothing And Bang2.Rows(i).Cells(2).Value <> Nothing Then ndo = ndo + 1 Else Exit For
        Next
        ' ReDim takes upper bounds, so each array gets one slot more than the count; the spare
        ' diem slot is where the first new point goes.
        ReDim diem(ng), trido(ndo)
    End Sub
    Private Sub frmBsdctd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    Private Sub frmBsdctd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Bang1.Clear()
        Bang1.Columns.Item(0).HeaderText = "    Tên điểm"
        Bang1.Columns.Item(1).HeaderText = "Độ cao (m)"

        Bang2.Clear()
        Bang2.Columns.Item(0).HeaderText = "Đ.sau(i)"
        Bang2.Columns.Item(1).HeaderText = "Đ.trước(j)"
        Bang2.Columns.Item(2).HeaderText = " hij (m)"
        ' The fourth column holds either line length in km or a station count; both are read into
        ' sn.
        If optBStheotuyen.Checked = True Then
            Bang2.Columns.Item(3).HeaderText = "S (km)"
        Else
            Bang2.Columns.Item(3).HeaderText = "(n) trạm"
        End If
        Bang3.Clear()
    End Sub
    Private Sub frmBsdctd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub
    Private Sub DocTriDo()
        On Error GoTo Loi                'Phuong phap moi
        'Truong Hop thu nhat doc tri do
        Call Soluong()
        For i = 0 To ng - 1             'Luu diem da biet
            diem(i).Ten = Bang1.Rows(i).Cells(0).Value
            diem(i).H = Bang1.Rows(i).Cells(1).Value
        Next
        TongSN = 0
        For i = 0 To ndo - 1            'Luu diem da doc tri do
            trido(i).ds = Bang2.Rows(i).Cells(0).Value
            trido(i).dt = Bang2.Rows(i).Cells(1).Value
            If optmet.Checked = True Then
                trido(i).hi = CType(Bang2.Rows(i).Cells(2).Value, Double)
            Else
                ' The other unit option means millimetres; dividing by 1000 keeps every difference
                ' in metres, e.g. 1250 becomes 1.25.
                trido(i).hi = CType(Bang2.Rows(i).Cells(2).Value, Double) / 1000
            End If
            trido(i).sn = CType(Bang2.Rows(i).Cells(3).Value, Double)
            ' Zero is rejected as well as negative values, and reading stops at the first such
            ' measurement with Coloi set.
            If trido(i).sn > 0 Then
                TongSN = TongSN + trido(i).sn
            Else
                If optBStheotuyen.Checked = True Then
                    MsgBox("Trị đo thứ " & CStr(i + 1) & " có khoảng cách âm đề nghị kiểm tra lại", MsgBoxStyle.Critical, "Báo lỗi")
                Else
                    MsgBox("Trị đo thứ " & CStr(i + 1) & " có số trạm âm đề nghị kiểm tra lại", MsgBoxStyle.Critical, "Báo lỗi")
                End If
                SSTab1.SelectedIndex = 1
                Bang2.CurrentCell = Bang2.Item(3, i)
                Coloi = True
                Exit Sub
            End If
        Next
        nd = ng
        For i = 0 To ndo - 1            'Tim ten diem moi
            For j = 0 To nd - 1
                If trido(i).ds = diem(j).Ten Then GoTo 1
            Next j
            ' Each growth keeps one spare slot beyond nd, so diem(nd) always exists before it is
            ' written.
            ReDim Preserve diem(UBound(diem) + 1)  'Tim diem cuoi la diem can tim
            diem(nd).Ten = trido(i).ds
            nd = nd + 1
1:
            For j = 0 To nd - 1
                If trido(i).dt = diem(j).Ten Then GoTo 2
            Next j
            ReDim Preserve diem(UBound(diem) + 1)  'Tim diem cuoi la diem can tim
            diem(nd).Ten = trido(i).dt
            nd = nd + 1
2:
        Next
        nxd = nd - ng
        ' New points move to the front; slot i+ng is never one already overwritten, since i+ng is
        ' not below i.
        For i = 0 To nxd - 1         'Gan lai ten diem cho cac diem moi
            diem(i).Ten = diem(i + ng).Ten
            diem(i).ma = 0
        Next
        ' The copy above overwrote the known points' slots, so their names and heights are reread
        ' from Bang1 in input order.
        For i = nxd To nd - 1      'Dua tren thu tu nhap trong h2d
            diem(i).Ten = Bang1.Rows(i - nxd).Cells(0).Value
            diem(i).H = CType(Bang1.Rows(i - nxd).Cells(1).Value, Double)
            diem(i).ma = 1
        Next
        Exit Sub
Loi:
        Coloi = True
        MsgBox("Có lỗi tìm điểm mới đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    Private Sub st(ByRef Diemsau As String, ByRef Diemtruoc As String)
        'Tim vi tri cua diem sau va diem truoc
        'mang vi tri trong mang ten
        On Error Resume Next
        ' If a name is not found, i1 or i2 keeps its previous value.
        For k = 0 To nd - 1
            If diem(k).Ten = Diemsau Then i1 = k : Exit For
        Next
        For k = 0 To nd - 1
            If diem(k).Ten = Diemtruoc Then i2 = k : Exit For
        Next
    End Sub
    Private Sub TinhDoCaoGanDung()
        'Gan toa do cho diem moi theo huong xuoi mang trido
        'Toa Do gan dung
        On Error Resume Next
        Dim iitruoc As Integer
        ii = 0
        ' Each sweep gives a height to a new point from any measurement joining one known and one
        ' unknown point; H=10.000 with hij=+1.250 gives 11.250 at the front point, or 8.750 at the
        ' back point when only the front is known. A sweep that fixes no new point ends the loop
        ' and stops the run, since every new point must connect to a benchmark through measurements.
        Do
            iitruoc = ii
            For i = 0 To ndo - 1
                st(trido(i).ds, trido(i).dt)
                If diem(i1).ma + diem(i2).ma = 1 Then
                    If diem(i1).ma = 1 Then
                        diem(i2).H = diem(i1).H + trido(i).hi : diem(i2).ma = 1
                        ii = ii + 1
                    Else
                        diem(i1).H = diem(i2).H - trido(i).hi : diem(i1).ma = 1
                        ii = ii + 1
                    End If
                End If
            Next
        Loop Until ii = nxd Or ii = iitruoc
        If ii < nxd Then
            Coloi = True
            MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
        End If
    End Sub
    Private Sub LPTC()
        'Lap phuong trinh chuan
        On Error Resume Next
        For ii = 0 To nd - 1
            ' Only the upper triangle is accumulated, weighted by 1/sn of the measurement at the
            ' class field i, which the caller must set first.
            For jj = ii To nd
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) / trido(i).sn
            Next
        Next
    End Sub
    Private Sub SSTP_hi()
        On Error Resume Next
        For i = 0 To ndo - 1
            For j = 0 To nd : a(j) = 0 : Next
            st(trido(i).ds, trido(i).dt) 'Trong p146 thi i2=i1+1
            ' The coefficient row is -1 at the back point and +1 at the front point, zero
            ' elsewhere.
            If i1 < nd Then a(i1) = -1
            If i2 < nd Then a(i2) = 1
            P(i) = 0
            For j = 0 To nd - 1
                s = 0
                For k = 0 To nd - 1
                    ' Only upper-triangle entries are stored, so the smaller index is added to ir
                    ' of the larger.
                    If j >= k Then
                        s = s + a(k) * R(k + ir(j))
                    Else
                        s = s + a(k) * R(j + ir(k))
                    End If
                Next
                ' With two nonzero coefficients P(i) reduces to R(i1,i1)+R(i2,i2)-2R(i1,i2);
                ' stored values 4, 5 and 1 give 7.
                P(i) = P(i) + s * a(j)
            Next
        Next
    End Sub
End Class
