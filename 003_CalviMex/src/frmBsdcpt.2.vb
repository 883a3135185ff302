' Reads known points (name, height) from grid Bang1 and observations (back point, forward point,
' height difference, distance or station count) from grid Bang2 into the diem and trido arrays.
' Soluong counts the filled rows first. DocTriDo then loads those rows, checks each distance or
' station count, and rebuilds diem with the new points first and the known points after, each
' block sorted by name through Sapxeptendiem. Failures show a message box and set Coloi. The form
' also keeps a recent-files menu stored in an XML file and resizes its tab and grid to follow the
' window.
Option Strict Off
Option Explicit On
Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form

    Public WithEvents GroupBox1 As GroupBox
    ''' <summary>
    ''' optmet and optminimet choose how DocTriDo scales the height-difference column.
    ''' </summary>
    Public WithEvents optminimet As RadioButton
    Public WithEvents optmet As RadioButton
    Public WithEvents Frame3 As GroupBox
    Public WithEvents txtmo As TextBox
    Public WithEvents labn As Label
    Public WithEvents labL As Label
    Public WithEvents cmdKiemtra As Button
    Public WithEvents GroupBox2 As GroupBox
    Public WithEvents tbHelp As ToolStripMenuItem
    Public WithEvents tbExit As ToolStripMenuItem

    ''----Thu tuc chay khi truoc khi thoat khoi chuong trinh---
    Private Sub frmBsdcpt_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Saves the recent-files list before disposing, so the Disposed handler can then restore
    ''' frmDocument to maximized.
    ''' </summary>
    Private Sub frmBsdcpt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mruList.Save()
        Dispose()
    End Sub

    Private Sub frmBsdc_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ''--ket noi tap tin xml de luu file vua mo gan day ra ben trai
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        ' The list is kept in CalviMex\Bsdc.xml under the user's Personal folder and is capped at
        ' five entries.
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Bsdc.xml"
        mruList.MaxItems = 5
        mruList.Load()
        ' Cai thiet cac cap luoi nhap so lieu
        Bang1.Clear()
        Bang1.Columns(0).HeaderText = "    Tên điểm"
        Bang1.Columns(1).HeaderText = "Độ cao (m)"
        Bang2.Clear()
        Bang2.Columns(0).HeaderText = "Đ.sau(i)"
        Bang2.Columns(1).HeaderText = "Đ.trước(j)"
        Bang2.Columns(2).HeaderText = " hij (m)"
        ' The fourth observation column holds a distance in km when optBStheotuyen is checked, and
        ' a station count otherwise.
        If optBStheotuyen.Checked Then
            Bang2.Columns(3).HeaderText = "S (km)"
        Else
            Bang2.Columns(3).HeaderText = "(n) trạm"
        End If
        Bang3.Clear()
    End Sub

    Private Sub frmBsdcpt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' While this form is minimized, the document form is maximized and this one stays on top.
        ' Restoring reverses both settings.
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
    ''' <summary>
    ''' Counting stops at the first incomplete row, so any rows after a gap are ignored. ng needs
    ''' name and height; ndo needs the first three cells.
    ''' </summary>
    Private Sub Soluong()
        ng = 0
        ndo = 0
        For i = 0 To Bang1.RowCount - 1
            If (Bang1.Rows(i).Cells(0).Value <> Nothing And Bang1.Rows(i).Cells(1).Value <> Nothing) Then
                ng = ng + 1
            Else
                Exit For
            End If
        Next
        For i = 0 To Bang2.RowCount - 1
            If (Bang2.Rows(i).Cells(0).Value <> Nothing And Bang2.Rows(i).Cells(1).Value <> Nothing And Bang2.Rows(i).Cells(2).Value <> Nothing) Then
                ndo = ndo + 1
            Else
                Exit Sub
            End If
        Next
    End Sub
    Private Sub DocTriDo()
        On Error GoTo Loi ' Neu lay so lieu sai thi dua ra thong bao nhac nho
        Soluong()
        ' ReDim diem(ng) gives indices 0..ng, so there is one slot more than the known points.
        ReDim diem(ng)
        ReDim trido(ndo)

        For i = 0 To ng - 1
            diem(i).ten = Trim(Bang1.Rows(i).Cells(0).Value.ToString)
            diem(i).H = Val(Bang1.Rows(i).Cells(1).Value.ToString)
        Next i
        TongSN = 0
        For i = 0 To ndo - 1
            trido(i).ds = Trim(Bang2.Rows(i).Cells(0).Value.ToString)
            trido(i).dt = Trim(Bang2.Rows(i).Cells(1).Value.ToString)

            If optmet.Checked Then
                trido(i).hi = Bang2.Rows(i).Cells(2).Value
            Else
                ' When optmet is not checked, the entry is divided by 1000, so 1523 becomes 1.523.
                trido(i).hi = CDbl(Bang2.Rows(i).Cells(2).Value) / 1000
            End If
            trido(i).sn = Bang2.Rows(i).Cells(3).Value
            ' A zero or negative count aborts loading. It selects the offending cell in the second
            ' tab and sets Coloi.
            If trido(i).sn > 0 Then
                TongSN = TongSN + trido(i).sn
            Else
                If optBStheotuyen.Checked Then
                    MsgBox("Trị đo thứ " & (i + 1) & " có khoảng cách âm đề nghị kiểm tra lại", MsgBoxStyle.Critical, "Báo lỗi")
                Else
                    MsgBox("Trị đo thứ " & (i + 1) & " có số trạm âm đề nghị kiểm tra lại", MsgBoxStyle.Critical, "Báo lỗi")
                End If
                SSTab1.SelectedIndex = 1
                Bang2.CurrentCell = Bang2.Item(3, i)
                Coloi = True ' neu co loi thi duang chuong trinh an. 
                Exit Sub
            End If
        Next i
        ' Any endpoint not found among the first nd names is appended, and the array is grown
        ' first so that index nd exists.
        nd = ng
        For i = 0 To ndo - 1
            For j = 0 To nd - 1
                If trido(i).ds = diem(j).ten Then GoTo Diem2
            Next j
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).ten = trido(i).ds
            nd = nd + 1
            '****** Diem trido(i) *****
Diem2:
            For j = 0 To nd - 1
                If trido(i).dt = diem(j).ten Then GoTo Diem3
            Next j
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).ten = trido(i).dt
            nd = nd + 1
            '****************************
Diem3:
        Next i
        ' For example, with known A and B and observations A→C, C→D and D→B, C and D are appended,
        ' so nd=4 and nxd=2.
        nxd = nd - ng

        ' The new names are moved to the front with ma=0. The known points are then reloaded from
        ' Bang1 after them with ma=1, which gives the order C,D,A,B.
        For i = 0 To nxd - 1
            diem(i).ten = diem(i + ng).ten
            diem(i).ma = 0
        Next i

        Sapxeptendiem(0, nxd - 1) ' Thu tuc sap xep cho danh sach cac diem moi

        For i = nxd To nd - 1
            diem(i).ten = Trim(Bang1.Rows(i - nxd).Cells(0).Value.ToString)
            diem(i).H = Bang1.Rows(i - nxd).Cells(1).Value
            diem(i).ma = 1
        Next i
        Sapxeptendiem(nxd, nd - 1) ' sap xep cho danh sach cac diem cu

        Exit Sub
Loi:
        Coloi = True
        MsgBox("Có lỗi tìm điểm mới đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    'Nội dung sắp xếp lại tên điểm đo và gán nó vào mảng Point
    Public Sub Sapxeptendiem(ByVal iStart As Long, ByVal iEnd As Long)
        ' Exchange sort in ascending order of name over iStart..iEnd inclusive. The whole Point is
        ' swapped, so H and ma move with their name. When iEnd<iStart, as in Sapxeptendiem(0,-1)
        ' with no new points, nothing runs.
        Dim i, j As Long
        Dim diemtam As Point
        For i = iStart To iEnd - 1
            For j = i + 1 To iEnd
                If diem(i).ten > diem(j).ten Then
                    diemtam = diem(i) : diem(i) = diem(j) : diem(j) = diemtam
                End If
            Next
        Next
    End Sub
End Class
