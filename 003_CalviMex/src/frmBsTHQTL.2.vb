#Region "Region Imports"
Imports CalviMex.CMRmedia
Imports CalviMex.CChuyenTOA_DO
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.VisualBasic.PowerPacks
#End Region
Partial Friend Class frmBsTHQTL
    Inherits System.Windows.Forms.Form

    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents optminimet As System.Windows.Forms.RadioButton
    Public WithEvents optmet As System.Windows.Forms.RadioButton
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents txtmo As System.Windows.Forms.TextBox
    Public WithEvents labn As System.Windows.Forms.Label
    Public WithEvents labL As System.Windows.Forms.Label
    Public WithEvents cmdKiemtra As System.Windows.Forms.Button
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents tbHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tbExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mruList As Global.CalviMex.CMRmedia.MRUMenu

    Private Sub frmBsdcpt_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmBsdcpt_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The recent file list is written before the form is disposed, and the Disposed handler
        ' then maximises frmDocument again.
        mruList.Save() : Me.Dispose()
    End Sub

    Private Sub frmBsdc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mruList = New MRUMenu(RecentToolStripMenuItem, Me)
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Bsdc.xml"
        mruList.MaxItems = 5 : mruList.Load()

        Bang1.Clear()
        Bang1.Columns(0).HeaderText = "    Tên điểm"
        Bang1.Columns(1).HeaderText = "Độ cao (m)"

        Bang2.Clear()
        Bang2.Columns(0).HeaderText = "Đ.sau(i)"
        Bang2.Columns(1).HeaderText = "Đ.trước(j)"
        Bang2.Columns(2).HeaderText = " hij (m)"
        ' Column 3 holds line length in km or the number of stations, depending on the chosen
        ' weighting.
        If optBStheotuyen.Checked = True Then
            Bang2.Columns(3).HeaderText = "S (km)"
        Else
            Bang2.Columns(3).HeaderText = "(n) trạm"
        End If


        Bang3.Clear()
    End Sub

    Private Sub frmBsdcpt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            frmDocument.WindowState = FormWindowState.Maximized
            Me.TopMost = True
        Else
            frmDocument.WindowState = FormWindowState.Normal
            Me.TopMost = False
        End If

        SSTab1.Width = Me.Width - 204
        SSTab1.Height = Me.Height - 132
        Bang3.Width = Me.Width - 323
        Bang3.Height = Me.Height - 160
    End Sub

    Private Sub Soluong()
        ng = 0 : ndo = 0
        For i = 0 To Bang1.RowCount - 1
            ' Counting stops at the first row missing a name or a height, so rows after a blank
            ' one are ignored.
            If (Bang1.Rows(i).Cells(0).Value <> Nothing And Bang1.Rows(i).Cells(1).Value <> Nothing) Then
                ng = ng + 1
            Else
                Exit For
            End If
        Next i

        ' Only the two point names and the height difference are needed for a row to count; the
        ' length or station column is checked later.
        For i = 0 To Bang2.RowCount - 1
            If (Bang2.Rows(i).Cells(0).Value <> Nothing And Bang2.Rows(i).Cells(1).Value <> Nothing And Bang2.Rows(i).Cells(2).Value <> Nothing) Then
                ndo = ndo + 1
            Else
                Exit Sub
            End If
        Next i
    End Sub

    Private Sub DocTriDo()
        ' Any runtime error in reading or searching, such as a non-numeric cell, jumps to Loi and
        ' sets Coloi.
        On Error GoTo Loi
        'ng la số điểm đã biết toạ độ, nđ là tổng số điểm
        'xd là số điểm cần xác định toạ độ
        'ndo là số cạnh đo

        'Đọc toạ độ Bang1 và số liệu Bang2
        '-------------------------------------------
        Call Soluong()
        ' Holds the known points first, with one spare slot at the end, so ReDim Preserve below
        ' only ever appends after index ng.
        ReDim diem(0 To ng)
        ReDim trido(0 To ndo)
        For i = 0 To ng - 1
            diem(i).ten = Trim(Bang1.Rows(i).Cells(0).Value.ToString)
            ' Val reads only the leading number and always uses a period as the decimal mark, so a
            ' non-numeric height becomes 0.
            diem(i).H = Val(Bang1.Rows(i).Cells(1).Value.ToString)
        Next i
        'tong khoang cách đã đo để tính sai số tương đối
        TongSN = 0
        'Đoc tên điểm đầu và điểm cuối trị đo đô cao và điểm đã biết và điểm xác định độ cao mới
        For i = 0 To ndo - 1
            'ID Điểm sau và trước
            trido(i).ds = Trim(Bang2.Rows(i).Cells(0).Value.ToString)
            trido(i).dt = Trim(Bang2.Rows(i).Cells(1).Value.ToString)
            'chênh cao đo giữa điểm sau với điểm trước
            If optmet.Checked = True Then
                trido(i).hi = Bang2.Rows(i).Cells(2).Value                'm
            Else
                ' Millimetre input is turned into metres, e.g. 1523 mm gives 1.523 m.
                trido(i).hi = Bang2.Rows(i).Cells(2).Value / 1000        'mm
            End If
            'Đọc khoảng cách giữa hai điểm (km)
            trido(i).sn = Bang2.Rows(i).Cells(3).Value
            ' Zero also fails here, not only negative values.
            If (trido(i).sn > 0) Then
                TongSN = TongSN + trido(i).sn ' tính tổng chiều dài đường đi của hành trình đã đo 
            Else
                If optBStheotuyen.Checked = True Then
                    MsgBox("Trị đo thứ " & CStr(i + 1) & " có khoảng cách âm đề nghị kiểm tra lại", vbCritical, "Báo lỗi")
                Else
                    MsgBox("Trị đo thứ " & CStr(i + 1) & " có số trạm âm đề nghị kiểm tra lại", vbCritical, "Báo lỗi")
                End If
                ' Shows the second tab and selects the bad cell. Coloi tells the caller to stop,
                ' because diem is only partly built.
                SSTab1.SelectedIndex = 1
                Bang2.CurrentCell = Bang2.Item(3, i)
                Coloi = True
                Exit Sub
            End If
        Next i
        '---------------------------------------------------------------------------------------
        nd = ng ' Số điểm tọa độ biết
        For i = 0 To ndo - 1
            'tìm điểm sau
            For j = 0 To nd - 1
                ' A name already in diem, known or new, is not added again, so every point appears
                ' once.
                If trido(i).ds = diem(j).ten Then GoTo T0
            Next j
            'là điểm mới ( nd<=j)
            ReDim Preserve diem(0 To UBound(diem) + 1)
            diem(nd).ten = trido(i).ds
            nd = nd + 1
T0:
            'tìm điểm trước
            For j = 0 To nd - 1
                If trido(i).dt = diem(j).ten Then GoTo T1
            Next j
            'là điểm mới ( nd<=j)
            ReDim Preserve diem(0 To UBound(diem) + 1)
            diem(nd).ten = trido(i).dt
            nd = nd + 1
T1:
        Next i
        'so diem can xac dinh
        nxd = nd - ng
        ' Moves the new points to the front. Ascending copy is needed because each source index i
        ' + ng is never below the index being written. The known points overwritten here are
        ' reloaded from Bang1 below.
        For i = 0 To nxd - 1
            diem(i).ten = diem(i + ng).ten
            ' ma 0 marks a point whose height is to be found, and ma 1 marks a benchmark.
            diem(i).ma = 0
        Next i
        ' Each group is sorted on its own, so the unknowns stay in 0 to nxd - 1 and the benchmarks
        ' after them. With no new points the range is empty and nothing is sorted.
        Sapxeptendiem(0, nxd - 1)
        'Nap ten diem da biet toa do
        For i = nxd To nd - 1
            ' Relies on Bang1 rows still being in the order counted by Soluong.
            diem(i).ten = Trim(Bang1.Rows(i - nxd).Cells(0).Value.ToString)
            diem(i).H = Bang1.Rows(i - nxd).Cells(1).Value
            diem(i).ma = 1
        Next i
        Sapxeptendiem(nxd, nd - 1)
        Exit Sub
Loi:
        Coloi = True
        MsgBox("Có lỗi tìm điểm mới đề nghị kiểm tra lại số liệu.", , "Thông báo lỗi")
    End Sub
    '------------------------------Thu tuc sap xep---------------------------------------------------
    Sub Sapxeptendiem(ByVal iStart As Long, ByVal iEnd As Long)
        Dim i As Long, j As Long
        Dim t As Point
        ' Simple exchange sort by name. Whole elements are swapped so name, height and code stay
        ' together.
        For i = iStart To iEnd - 1
            For j = i + 1 To iEnd
                If diem(i).ten > diem(j).ten Then
                    t = diem(i)
                    diem(i) = diem(j)
                    diem(j) = t
                End If
            Next j
        Next i
    End Sub
End Class
