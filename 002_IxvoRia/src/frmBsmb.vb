' Collects survey network input for adjustment: known points with coordinates, azimuths, angles,
' measured sides and heights are typed into grids, and a recent-files menu is kept alongside.
' Soluong scans the grids up to the first incomplete row, counts each kind of observation and
' builds the shared point array diem, with new points first and known points after, each group
' sorted by name. DocTriDo calls Soluong and then turns grid rows into goc, canh and pvi records
' that hold indexes into diem. KiemtraTendiem and CaiChinhTriDo rely on those counts and records,
' so DocTriDo has to run before them.
Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form

    Public WithEvents tbKhephinh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tbHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mruList As CalviMex.CMRmedia.MRUMenu

    Private Sub frmBsmbpt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' The recent list is saved before the form goes away; because of On Error Resume Next, a
        ' failed save does not stop Dispose.
        mruList.Save()
        Me.Dispose()
    End Sub
    Private Sub frmBsmb_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any setup error is skipped silently, so a failed list load does not stop the grid setup
        ' below.
        On Error Resume Next
        ' chen duong dan file hoac parameter du lieu gan nhat vao ben trong menu chinh
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        ' The list lives in the user's Documents folder under CalviMex and keeps at most five
        ' entries.
        mruList.FileName = Environment.GetFolderPath _
                (Environment.SpecialFolder.Personal) & _
                "\CalviMex\Bsmb.xml"
        mruList.MaxItems = 5
        mruList.Load()
        ' Each grid is cleared before its headers are set. These column indexes match the cells
        ' read later: name/X/Y, start/end/value, left/middle/right/angle, start/end/length and
        ' name/height.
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
        BangNhapdocao.Clear()
        BangNhapdocao.Columns(0).HeaderText = "  Tên điểm"
        BangNhapdocao.Columns(1).HeaderText = " Độ cao (m)"
        CboSSCanh.Text = "mD=+/-(a+b.ppm)"
        ' The default "UTM 3°" matches one branch of the Select Case in CaiChinhTriDo.
        CboPhepchieu.Text = "UTM 3°"
        CboCapluoi.Text = "Cấp 2"
    End Sub
    Private Sub frmBsmbpt_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' The tab control is pinned at a fixed offset and stretched with the form, and Bang3 keeps
        ' a fixed margin inside it.
        SSTab1.Left = 176
        SSTab1.Top = 105
        SSTab1.Height = Me.Height - 160
        SSTab1.Width = Me.Width - 195

        Bang3.Height = SSTab1.Height - 31
        Bang3.Width = SSTab1.Width - 118
    End Sub
    ''' <summary>
    ''' A row counts only when CoGiatri accepts all of its cells. The first row that fails ends the
    ''' scan of that grid, so any rows after it are ignored.
    ''' </summary>
    Private Sub Soluong()
        On Error Resume Next
        ' The counters are reset and diem shrinks to one slot. Each append below grows it by one,
        ' so its length stays nd + 1.
        sdg = 0
        nd = 0
        ngoc = 0
        ncanh = 0
        npvi = 0
        ReDim diem(0)
        For i = 0 To BangNhapdiemgoc.RowCount - 1
            If CoGiatri(BangNhapdiemgoc.Rows(i).Cells(0).Value) And _
                CoGiatri(BangNhapdiemgoc.Rows(i).Cells(1).Value) And _
                CoGiatri(BangNhapdiemgoc.Rows(i).Cells(2).Value) Then
                sdg = sdg + 1
                ReDim Preserve diem(UBound(diem) + 1)
                ' Known points go in first, so indexes 0 to sdg - 1 briefly hold them in grid
                ' order.
                diem(nd).Ten = Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString)
                nd = nd + 1
            Else : Exit For
            End If
        Next
        For i = 0 To BangNhappvigoc.RowCount - 1
            If CoGiatri(BangNhappvigoc.Rows(i).Cells(0).Value) And _
                CoGiatri(BangNhappvigoc.Rows(i).Cells(1).Value) And _
                CoGiatri(BangNhappvigoc.Rows(i).Cells(2).Value) Then
                npvi = npvi + 1

                ' TimDiemMoi adds only names not yet in diem, so new points land after the known
                ' ones, at indexes sdg to nd - 1.
                Call TimDiemMoi(Trim(BangNhappvigoc.Rows(i).Cells(0).Value.ToString))
                Call TimDiemMoi(Trim(BangNhappvigoc.Rows(i).Cells(1).Value.ToString))
            Else : Exit For
            End If
        Next
        For i = 0 To BangNhapgocdo.RowCount - 1
            If CoGiatri(BangNhapgocdo.Rows(i).Cells(0).Value) And _
                CoGiatri(BangNhapgocdo.Rows(i).Cells(1).Value) And _
                CoGiatri(BangNhapgocdo.Rows(i).Cells(2).Value) And _
                CoGiatri(BangNhapgocdo.Rows(i).Cells(3).Value) Then
                ngoc = ngoc + 1
                Call TimDiemMoi(Trim(BangNhapgocdo.Rows(i).Cells(0).Value.ToString))
                Call TimDiemMoi(Trim(BangNhapgocdo.Rows(i).Cells(1).Value.ToString))
                Call TimDiemMoi(Trim(BangNhapgocdo.Rows(i).Cells(2).Value.ToString))
            Else : Exit For
            End If
        Next
        For i = 0 To BangNhapcanhdo.RowCount - 1
            If CoGiatri(BangNhapcanhdo.Rows(i).Cells(0).Value) And _
                CoGiatri(BangNhapcanhdo.Rows(i).Cells(1).Value) And _
                CoGiatri(BangNhapcanhdo.Rows(i).Cells(2).Value) Then
                ncanh = ncanh + 1

                Call TimDiemMoi(Trim(BangNhapcanhdo.Rows(i).Cells(0).Value.ToString))
                Call TimDiemMoi(Trim(BangNhapcanhdo.Rows(i).Cells(1).Value.ToString))
            Else : Exit For
            End If
        Next

        ' sap xep theo thu tu A;B;C;..
        sdm = nd - sdg
        ' New names move to the front. An ascending copy works because each source index i + sdg
        ' is at or after its target. Example: known A, B and new D, C give nd = 4 and sdm = 2;
        ' after the sorts, the order is C, D, A, B with ma 0, 0, 1, 1.
        For i = 0 To sdm - 1
            diem(i).Ten = diem(i + sdg).Ten
            diem(i).ma = 0
        Next
        Call Sapxeptendiem(0, sdm - 1)
        ' Known points are rewritten from the grid into the slots after the new ones, with X, Y
        ' and ma = 1. This also restores names the copy above overwrote.
        For i = sdm To sdg + sdm - 1
            diem(i).Ten = Trim(BangNhapdiemgoc.Rows(i - sdm).Cells(0).Value.ToString)
            diem(i).X = BangNhapdiemgoc.Rows(i - sdm).Cells(1).Value
            diem(i).Y = BangNhapdiemgoc.Rows(i - sdm).Cells(2).Value
            diem(i).ma = 1
        Next
        Call Sapxeptendiem(sdm, nd - 1)
    End Sub
    ''' <summary>
    ''' Sorts diem(iStart..iEnd) by Ten with a pairwise exchange using VB string comparison. Whole
    ''' records are swapped, so coordinates and ma stay with their name. A range with iEnd &lt;=
    ''' iStart is left unchanged.
    ''' </summary>
    Public Sub Sapxeptendiem(ByVal iStart As Long, ByVal iEnd As Long)
        Dim i As Long, j As Long, tg As Point
        For j = iStart To iEnd - 1
            For i = j + 1 To iEnd
                If diem(j).Ten > diem(i).Ten Then
                    tg = diem(j)
                    diem(j) = diem(i)
                    diem(i) = tg
                End If
            Next i
        Next j
    End Sub
    ''' <summary>
    ''' Reads exactly the first ngoc, ncanh and npvi rows, which matches Soluong stopping at the
    ''' first incomplete row.
    ''' </summary>
    Private Sub DocTriDo()
        Soluong()
        ' ReDim takes upper bounds, so each array gets at least one slot beyond its count. P is
        ' sized for all observations together.
        ReDim goc(ngoc), canh(ncanh), pvi(npvi + 1)
        ReDim P(ngoc + ncanh + npvi)
        Dim diem1 As String, diem2 As String, diem3 As String
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                diem1 = Trim(BangNhapgocdo.Rows(i).Cells(0).Value.ToString)
                diem2 = Trim(BangNhapgocdo.Rows(i).Cells(1).Value.ToString)
                diem3 = Trim(BangNhapgocdo.Rows(i).Cells(2).Value.ToString)
                dong = Trim(BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
                ' tgp gets the left, middle and right names, and its results are read back from
                ' it, ig and ip as indexes into diem.
                Call tgp(diem1, diem2, diem3)
                goc(i).it = it : goc(i).ig = ig : goc(i).ip = ip
                Call TachXau(dong)
                ' TachXau splits the text into degrees, minutes and seconds. Example: "45 30 36"
                ' gives 45 + 0.5 + 0.01 = 45.51 degrees, about 0.7943 rad.
                de = Val(MangXau(0)) : mi = Val(MangXau(1)) : se = Val(MangXau(2))
                goc(i).rad = (de + mi / 60 + se / 3600) * Math.PI / 180
            Next
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                diem2 = Trim(BangNhapcanhdo.Rows(i).Cells(0).Value.ToString)
                diem1 = Trim(BangNhapcanhdo.Rows(i).Cells(1).Value.ToString)
                canh(i).s = Val(BangNhapcanhdo.Rows(i).Cells(2).Value)
                ' dc gets the start name, then the end name, and its results id and ic give the
                ' two ends. The length is stored uncorrected.
                Call dc(diem2, diem1)
                canh(i).id = id : canh(i).ic = ic
            Next
        End If

        If npvi <> 0 Then
            For i = 0 To npvi - 1
                diem1 = Trim(BangNhappvigoc.Rows(i).Cells(0).Value.ToString)
                diem2 = Trim(BangNhappvigoc.Rows(i).Cells(1).Value.ToString)
                dong = Trim(BangNhappvigoc.Rows(i).Cells(2).Value.ToString)

                Call dc(diem1, diem2)
                pvi(i).id = id
                pvi(i).ic = ic
                Call TachXau(dong)
                de = Val(MangXau(0)) : mi = Val(MangXau(1)) : se = Val(MangXau(2))
                pvi(i).rad = (de + mi / 60 + se / 3600) * Math.PI / 180
            Next
        End If
    End Sub

    ''' <summary>
    ''' A name already among the first nd entries is skipped. Otherwise diem grows by one and the
    ''' name takes slot nd.
    ''' </summary>
    Private Sub TimDiemMoi(ByVal Ten As String)
        For ii = 0 To nd - 1
            If diem(ii).Ten = Ten Then Exit Sub
        Next ii
        ReDim Preserve diem(UBound(diem) + 1)
        diem(nd).Ten = Ten
        nd = nd + 1
    End Sub
    ''' <summary>
    ''' For each point, counts its uses across the known-point rows and all azimuth, angle and side
    ''' records. A count of exactly one is reported as a likely wrong name: the matching cell is
    ''' selected, the tab is switched, Coloi is set, and only the first such point is reported.
    ''' </summary>
    Private Sub KiemtraTendiem()
        On Error Resume Next
        For ii = 0 To nd - 1
            jj = 0 : kk = 0 : dong = ""
            k = 0
            ' chay qua bang diem goc
            For i = 0 To sdg - 1
                If Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString) = diem(ii).Ten Then jj = i : kk = 0 : dong = "bangdiemgoc" : k = k + 1
            Next
            ' chay qua bang pvi goc
            For i = 0 To npvi - 1
                If pvi(i).id = ii Then jj = i : kk = 0 : dong = "bangpvigoc" : k = k + 1
                If pvi(i).ic = ii Then jj = i : kk = 1 : dong = "bangpvigoc" : k = k + 1
            Next
            ' chay qua bang gocdo
            For i = 0 To ngoc - 1
                If goc(i).it = ii Then jj = i : kk = 0 : dong = "banggocdo" : k = k + 1
                If goc(i).ig = ii Then jj = i : kk = 1 : dong = "banggocdo" : k = k + 1
                If goc(i).ip = ii Then jj = i : kk = 2 : dong = "banggocdo" : k = k + 1
            Next
            'chay qua bang canhdo
            For i = 0 To ncanh - 1
                If canh(i).id = ii Then jj = i : kk = 0 : dong = "bangcanhdo" : k = k + 1
                If canh(i).ic = ii Then jj = i : kk = 1 : dong = "bangcanhdo" : k = k + 1
            Next
            ' The tab indexes 0 to 3 follow the order known points, azimuths, angles, sides.
            If k = 1 Then
                Coloi = True
                If dong = "bangdiemgoc" Then
                    MsgBox("Điểm " + BangNhapdiemgoc.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhapdiemgoc.CurrentCell = BangNhapdiemgoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 0 : Exit Sub
                End If
                If dong = "bangpvigoc" Then
                    MsgBox("Điểm " + BangNhappvigoc.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhappvigoc.CurrentCell = BangNhappvigoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 1 : Exit Sub
                End If
                If dong = "banggocdo" Then
                    MsgBox("Điểm " + BangNhapgocdo.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhapgocdo.CurrentCell = BangNhapgocdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 2 : Exit Sub
                End If
                If dong = "bangcanhdo" Then
                    MsgBox("Điểm " + BangNhapcanhdo.Rows(jj).Cells(kk).Value.ToString + " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhapcanhdo.CurrentCell = BangNhapcanhdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 3 : Exit Sub
                End If
            End If
        Next ii
    End Sub
    ''' <summary>
    ''' Corrects each measured side in canh for height and projection, but only when Check1 is
    ''' checked and sides exist; otherwise the lengths stay as DocTriDo read them.
    ''' </summary>
    Private Sub CaiChinhTriDo()
        On Error GoTo gotovi
        ReDim ds1(ncanh), ds2(ncanh)
        If OptTungdiem.Checked = True Then
            ReDim H(sdg + sdm)
        End If
        If Check1.CheckState = CheckState.Checked And ncanh > 0 Then
            If OptTungdiem.Checked = True Then
                ' Doc do cao tung diem
                For i = 0 To BangNhapdocao.RowCount - 1
                    For k = 0 To sdg + sdm - 1
                        If diem(k).Ten = Trim(BangNhapdocao.Rows(i).Cells(0).Value) Then
                            H(k) = Val(BangNhapdocao.Rows(i).Cells(1).Value)
                            Exit For
                        End If
                    Next
                Next
            End If
            Ho = Val(txtHo.Text)
            For jj = 0 To ncanh - 1
                id = canh(jj).id
                ic = canh(jj).ic
                If OptTungdiem.Checked = True Then
                    Hm = (H(id) + H(ic)) / 2
                Else
                    Hm = Val(txtHm.Text)
                End If
                ' Ym is the mean Y of the two ends less 500000.
                Ym = (diem(id).Y + diem(ic).Y - 1000000) / 2
                s = Val(BangNhapcanhdo.Rows(jj).Cells(2).Value)
                ' ds1 scales the side by the gap between the mean height and Ho over Rm. It is
                ' negative when the side lies above Ho.
                ds1(jj) = -s * (Hm - Ho) / Rm
                ' Example for UTM 3°: both ends at Y = 520000 give Ym = 20000, and Ym² /
                ' 81153800000000 ≈ 0.00000493. Less 0.0001 this is about -0.0000951, so a 1000 m
                ' side gets ds2 ≈ -0.095 m. Projection text matching no case leaves ds2 at 0.
                Select Case CboPhepchieu.Text
                    Case "GAUSS" : ds2(jj) = s * Ym * Ym / 81153800000000.0
                    Case "UTM 6°" : ds2(jj) = s * (Ym * Ym / 81153800000000.0 - 0.0004)
                    Case "UTM 3°" : ds2(jj) = s * (Ym * Ym / 81153800000000.0 - 0.0001)
                End Select
                ' s is reread from the grid, not from canh, so calling this again does not stack
                ' corrections.
                canh(jj).s = s + ds1(jj) + ds2(jj)
            Next
        End If
        Exit Sub
gotovi:
        ' Any runtime error jumps here and shows one message; sides corrected before the error
        ' stay changed.
        MsgBox("Có lỗi khi cải chính trị đo, kiểm tra lại thông số cải chính", MsgBoxStyle.Critical, "Thông báo lỗi")

    End Sub
End Class
