' Collects a control-network survey from the form's grids: known points with X and Y, starting
' azimuths, measured angles, measured distances and heights. Soluong counts the leading complete
' rows of each grid and builds the shared diem point list, with new points first and known points
' after them. DocTriDo calls Soluong and then fills the goc, canh and pvi arrays with point
' indices and values in radians or metres. KiemtraTendiem needs those arrays filled first, because
' it counts how often each point index occurs. The form also keeps a recent-files menu and the
' main document window's state in step with its own.
Imports System.Math
Imports System.Data.OleDb
Imports System.Drawing
Imports System.windows.Forms

Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form

    Public WithEvents tbKhephinh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tbHelp As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Recent-files menu, created in Load and saved when the form closes.
    ''' </summary>
    Public WithEvents mruList As CalviMex.CMRmedia.MRUMenu

    ''' <summary>
    ''' After disposal, the document window is maximized again, undoing the Normal state that Resize
    ''' may have set.
    ''' </summary>
    Private Sub frmBsmbpt_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Errors are ignored so that a failed save of the recent list cannot block closing.
    ''' </summary>
    Private Sub frmBsmbpt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        mruList.Save()
        Me.Dispose()

    End Sub

    Private Sub frmBsmb_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        ' The list is kept as Bsmb.xml in the CalviMex folder under the user's Personal folder,
        ' capped at five entries.
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Bsmb.xml"
        mruList.MaxItems = 5
        mruList.Load()
        '************************************
        BangNhapdiemgoc.Clear()
        ' Each grid is emptied and its headers relabelled, so the forms of input the later parsing
        ' expects are visible to the user.
        BangNhapdiemgoc.Columns(0).HeaderText = "  Tên điểm"
        BangNhapdiemgoc.Columns(1).HeaderText = "   X (m)"
        BangNhapdiemgoc.Columns(2).HeaderText = "   Y (m)"
        '*************************************
        BangNhappvigoc.Clear()
        BangNhappvigoc.Columns(0).HeaderText = " Điểm đầu"
        BangNhappvigoc.Columns(1).HeaderText = " Điểm cuối"
        BangNhappvigoc.Columns(2).HeaderText = " Trị đo"
        '*************************************
        BangNhapgocdo.Clear()
        BangNhapgocdo.Columns(0).HeaderText = "  Điểm trái"
        BangNhapgocdo.Columns(1).HeaderText = "  Điểm giữa"
        BangNhapgocdo.Columns(2).HeaderText = "  Điểm phải"
        BangNhapgocdo.Columns(3).HeaderText = "  Góc đo"
        '*************************************
        BangNhapcanhdo.Clear()
        BangNhapcanhdo.Columns(0).HeaderText = "  Điểm đầu"
        BangNhapcanhdo.Columns(1).HeaderText = "  Điểm cuối"
        BangNhapcanhdo.Columns(2).HeaderText = "Cạnh đo(m)"
        '*************************************
        BangNhapdocao.Clear()
        BangNhapdocao.Columns(0).HeaderText = "  Tên điểm"
        BangNhapdocao.Columns(1).HeaderText = " Độ cao (m)"
        ' Default distance-accuracy formula, projection and network grade shown when the form
        ' opens.
        CboSSCanh.Text = "mD=+/-(a+b.ppm)"
        CboPhepchieu.Text = "UTM 3°"
        CboCapluoi.Text = "Cấp 2"
    End Sub
    Private Sub frmBsmbpt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' While this form is minimized the document window is maximized and this form stays on
        ' top; otherwise the document window returns to Normal.
        If Me.WindowState = FormWindowState.Minimized Then
            frmDocument.WindowState = FormWindowState.Maximized
            Me.TopMost = True
        Else
            frmDocument.WindowState = FormWindowState.Normal
            Me.TopMost = False
        End If
        '**************************************************************
        SSTab1.Left = 176
        SSTab1.Top = 105
        SSTab1.Height = Me.Height - 160
        SSTab1.Width = Me.Width - 195
        Bang3.Height = SSTab1.Height - 31
        Bang3.Width = SSTab1.Width - 118

    End Sub

    ''' <summary>
    ''' Each grid is counted only up to its first incomplete row, so later code may read rows 0 to
    ''' count-1 without checks. diem keeps one spare slot, because ReDim diem(0) starts with one
    ''' element and each point adds another.
    ''' </summary>
    Private Sub Soluong()

        On Error Resume Next
        sdg = 0
        nd = 0
        ngoc = 0
        ncanh = 0
        npvi = 0
        ReDim diem(0)
        '******************************************
        For i = 0 To BangNhapdiemgoc.RowCount - 1
            ' Known points are added first and in grid order, so at this stage sdg equals nd.
            If CoGiatri(BangNhapdiemgoc.Rows(i).Cells(0).Value) And CoGiatri(BangNhapdiemgoc.Rows(i).Cells(1).Value) And CoGiatri(BangNhapdiemgoc.Rows(i).Cells(2).Value) Then
                sdg = sdg + 1
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString)
                nd = nd + 1
            Else
                Exit For
            End If
        Next
        '*****************************************
        For i = 0 To BangNhappvigoc.RowCount - 1
            If CoGiatri(BangNhappvigoc.Rows(i).Cells(0).Value) And CoGiatri(BangNhappvigoc.Rows(i).Cells(1).Value) And CoGiatri(BangNhappvigoc.Rows(i).Cells(2).Value) Then
                npvi = npvi + 1
                ' TimDiemMoi appends only names not seen before, so shared points are listed once.
                TimDiemMoi(Trim(BangNhappvigoc.Rows(i).Cells(0).Value.ToString))
                TimDiemMoi(Trim(BangNhappvigoc.Rows(i).Cells(1).Value.ToString))
            Else
                Exit For
            End If
        Next
        '*************************************************
        For i = 0 To BangNhapgocdo.RowCount - 1
            If CoGiatri(BangNhapgocdo.Rows(i).Cells(0).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(1).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(2).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(3).Value) Then
                ngoc = ngoc + 1
                TimDiemMoi(Trim(BangNhapgocdo.Rows(i).Cells(0).Value.ToString))
                TimDiemMoi(Trim(BangNhapgocdo.Rows(i).Cells(1).Value.ToString))
                TimDiemMoi(Trim(BangNhapgocdo.Rows(i).Cells(2).Value.ToString))
            Else
                Exit For
            End If
        Next
        '*************************************************
        For i = 0 To BangNhapcanhdo.RowCount - 1
            If CoGiatri(BangNhapcanhdo.Rows(i).Cells(0).Value) And CoGiatri(BangNhapcanhdo.Rows(i).Cells(1).Value) And CoGiatri(BangNhapcanhdo.Rows(i).Cells(2).Value) Then
                ncanh = ncanh + 1
                TimDiemMoi(Trim(BangNhapcanhdo.Rows(i).Cells(0).Value.ToString))
                TimDiemMoi(Trim(BangNhapcanhdo.Rows(i).Cells(1).Value.ToString))
            Else
                Exit For
            End If
        Next
        '*************************************************
        sdm = nd - sdg
        ' The copy runs forward from i+sdg to i, so each source slot is read before any later
        ' write reaches it.
        For i = 0 To sdm - 1
            diem(i).Ten = diem(i + sdg).Ten
            diem(i).ma = 0
        Next
        Sapxeptendiem(0, sdm - 1)
        ' Known points are rebuilt from grid rows 0 to sdg-1, since the copy above may have
        ' overwritten their original slots.
        For i = sdm To sdg + sdm - 1
            diem(i).Ten = Trim(BangNhapdiemgoc.Rows(i - sdm).Cells(0).Value.ToString)
            diem(i).X = BangNhapdiemgoc.Rows(i - sdm).Cells(1).Value
            diem(i).Y = BangNhapdiemgoc.Rows(i - sdm).Cells(2).Value
            diem(i).ma = 1
        Next
        Sapxeptendiem(sdm, nd - 1)
    End Sub
    ''' <summary>
    ''' Exchange sort by Ten over the closed range iStart..iEnd. When iEnd is at most iStart it does
    ''' nothing, so sdm=0 leaves the list unchanged.
    ''' </summary>
    Public Sub Sapxeptendiem(ByVal iStart As Long, ByVal iEnd As Long)
        Dim iLo As Long, iHi As Long
        Dim aHang As Point
        For iLo = iStart To iEnd - 1
            For iHi = iLo + 1 To iEnd
                If diem(iLo).Ten > diem(iHi).Ten Then
                    aHang = diem(iLo)
                    diem(iLo) = diem(iHi)
                    diem(iHi) = aHang
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Point indices in goc, canh and pvi refer to the sorted diem order, so Soluong must run to
    ''' completion before them.
    ''' </summary>
    Private Sub DocTriDo()
        Soluong()
        '**************************************
        ReDim goc(ngoc)
        ReDim canh(ncanh)
        ReDim pvi(npvi + 1)
        '************************************
        ReDim P(ngoc + ncanh + npvi)

        '*********Xu ly so lieu *******************************
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                Dim tt1, tt2, tt3 As String
                tt1 = Trim(BangNhapgocdo.Rows(i).Cells(0).Value.ToString)
                tt2 = Trim(BangNhapgocdo.Rows(i).Cells(1).Value.ToString)
                tt3 = Trim(BangNhapgocdo.Rows(i).Cells(2).Value.ToString)

                dong = Trim(BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
                ' tgp is given the three names; goc(i) then takes the it, ig and ip values left
                ' after the call.
                tgp(tt1, tt2, tt3)
                goc(i).it = it : goc(i).ig = ig : goc(i).ip = ip
                ' The angle text is split by TachXau, and MangXau(0..2) are read as degrees,
                ' minutes and seconds.
                TachXau(dong)
                de = Val(MangXau(0)) : mi = Val(MangXau(1)) : se = Val(MangXau(2))
                ' Example: 30 15 36 gives 30 + 0.25 + 0.01 = 30.26 degrees, which is about 0.52814
                ' radians.
                goc(i).rad = (de + mi / 60 + se / 3600) * PI / 180
            Next
        End If
        '****************************************
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                Dim tt1, tt2 As String
                tt1 = Trim(BangNhapcanhdo.Rows(i).Cells(0).Value.ToString)
                tt2 = Trim(BangNhapcanhdo.Rows(i).Cells(1).Value.ToString)
                ' Val reads the distance in metres from the cell, and text that is not numeric
                ' gives zero.
                canh(i).s = Val(BangNhapcanhdo.Rows(i).Cells(2).Value)
                ' dc is given both names, and the id and ic values left after the call are stored.
                dc(tt1, tt2)
                canh(i).id = id : canh(i).ic = ic
            Next
        End If
        '***************************************
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                Dim tt1, tt2 As String
                tt1 = Trim(BangNhappvigoc.Rows(i).Cells(0).Value.ToString)
                tt2 = Trim(BangNhappvigoc.Rows(i).Cells(1).Value.ToString)
                dong = Trim(BangNhappvigoc.Rows(i).Cells(2).Value.ToString)
                dc(tt1, tt2)
                pvi(i).id = id : pvi(i).ic = ic
                TachXau(dong)
                de = Val(MangXau(0)) : mi = Val(MangXau(1)) : se = Val(MangXau(2))
                ' Azimuths are converted the same way as angles.
                pvi(i).rad = (de + mi / 60 + se / 3600) * PI / 180
            Next
        End If
    End Sub
    ''' <summary>
    ''' Linear search over the nd names in use; an unseen name grows diem by one and takes slot nd.
    ''' </summary>
    Private Sub TimDiemMoi(ByVal Ten As String)

        For ii = 0 To nd - 1
            If diem(ii).Ten = Ten Then Exit Sub
        Next ii
        ReDim Preserve diem(UBound(diem) + 1)
        diem(nd).Ten = Ten
        nd = nd + 1

    End Sub

    Private Sub KiemtraTendiem()
        On Error Resume Next

        ' For each point, k counts its appearances across the known-point grid and all
        ' observations, while jj, kk and dong record the grid, row and column of the last match.
        For ii = 0 To nd - 1
            jj = 0
            kk = 0
            dong = ""
            '*********************************************
            k = 0
            For i = 0 To sdg - 1
                If Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString) = diem(ii).Ten Then jj = i : kk = 0 : dong = "bangdiemgoc" : k = k + 1
            Next
            '**********************************************
            For i = 0 To npvi - 1
                If pvi(i).id = ii Then jj = i : kk = 0 : dong = "bangpvigoc" : k = k + 1
                If pvi(i).ic = ii Then jj = i : kk = 1 : dong = "bangpvigoc" : k = k + 1
            Next
            '*********************************************
            For i = 0 To ngoc - 1
                If goc(i).it = ii Then jj = i : kk = 0 : dong = "banggocdo" : k = k + 1
                If goc(i).ig = ii Then jj = i : kk = 1 : dong = "banggocdo" : k = k + 1
                If goc(i).ip = ii Then jj = i : kk = 2 : dong = "banggocdo" : k = k + 1
            Next
            '************************************************
            For i = 0 To ncanh - 1
                If canh(i).id = ii Then jj = i : kk = 0 : dong = "bangcanhdo" : k = k + 1
                If canh(i).ic = ii Then jj = i : kk = 1 : dong = "bangcanhdo" : k = k + 1
            Next
            '************************************************
            If k = 1 Then
                ' A name used exactly once is flagged, whether it is an unconnected known point or
                ' a new point seen in a single observation. Only the first such point is reported:
                ' its cell is focused and its tab selected.
                Coloi = True
                If dong = "bangdiemgoc" Then
                    MsgBox(("Điểm " + BangNhapdiemgoc.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại"), MsgBoxStyle.Information, "Thông báo")
                    ' For known points kk stays 0, so the focus goes to the name column.
                    BangNhapdiemgoc.CurrentCell = BangNhapdiemgoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 0
                    Exit Sub
                ElseIf dong = "bangpvigoc" Then
                    MsgBox(("Điểm " + BangNhappvigoc.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại"), MsgBoxStyle.Information, "Thông báo")
                    BangNhappvigoc.CurrentCell = BangNhappvigoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 1
                    Exit Sub
                ElseIf dong = "banggocdo" Then
                    MsgBox(("Điểm " + BangNhapgocdo.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại"), MsgBoxStyle.Information, "Thông báo")
                    BangNhapgocdo.CurrentCell = BangNhapgocdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 2
                    Exit Sub
                ElseIf dong = "bangcanhdo" Then
                    MsgBox(("Điểm " + BangNhapcanhdo.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại"), MsgBoxStyle.Information, "Thông báo")
                    BangNhapcanhdo.CurrentCell = BangNhapcanhdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 3
                    Exit Sub
                End If
            End If
        Next ii
    End Sub
End Class
