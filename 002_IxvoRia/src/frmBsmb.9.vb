' Event handlers for a data-entry form that gathers network observations in several grids and
' numeric text boxes, then runs a computation and writes a report. Keystroke filters and Enter-key
' focus chains guide typing, and edits to the input grids enable the save button. A list of point
' names fills a route table column by column. Command1_Click drives the main path: read
' observations, check names, size the shared arrays, validate counts and accuracies, compute
' approximate coordinates, optionally correct, run the matrix computation, and write the report.
' Stages share module-level globals such as nd, diem, ngoc, ncanh, npvi and the error flag
' mdString.Coloi, which is checked after each stage.
Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form

    Private Sub XemDoHinh()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds the point-name list and the route table only when the tab at index 4 is shown, so
    ''' the list reflects the current points each time the user opens that tab.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        On Error Resume Next
        If SSTab1.SelectedIndex = 4 Then
            lstTendiem.Items.Clear()
            ' Soluong runs before the loop because the loop reads nd and diem.
            Call Soluong()
            For i = 0 To nd - 1
                lstTendiem.Items.Add(diem(i).Ten)
            Next i
            ' Leaves spare rows beyond the points, e.g. nd = 10 gives 13 rows; with nd = 0 the row
            ' count is left as it was.
            If nd > 0 Then Bang3.RowCount = nd + 3
            ' Numbers every row except the last, so 13 rows get labels 1 to 12.
            For i = 0 To Bang3.RowCount - 2 'Đoạn code này thêm số tại đầu dòng
                Bang3.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next i
            ' Relabels all columns, including ones added by Bang3_CellValueChanged since the last
            ' visit.
            For i = 0 To Bang3.ColumnCount - 1
                Bang3.Columns(i).HeaderText = "Tuyến " & (i + 1)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Enter puts the selected name into the first free cell of the current column, moves the
    ''' current cell there, then selects the next name, so repeated Enter presses copy the list into
    ''' one route in order.
    ''' </summary>
    Private Sub lstTendiem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstTendiem.KeyPress
        On Error Resume Next
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            For i = 0 To Bang3.RowCount - 1
                ' A cell counts as free when its value compares equal to Nothing; the scan runs
                ' top-down, so gaps left by deleted cells are refilled first.
                If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                    Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                    Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                    Exit For
                End If
            Next i
            ' Stops at the last list item rather than wrapping, so further Enter presses keep
            ' adding that last name.
            If lstTendiem.SelectedIndex < lstTendiem.Items.Count - 1 Then lstTendiem.SetSelected(lstTendiem.SelectedIndex + 1, True)
        End If
    End Sub

    ''' <summary>
    ''' Same placement as the Enter key, but the list selection does not advance.
    ''' </summary>
    Private Sub lstTendiem_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTendiem.MouseDoubleClick
        On Error Resume Next
        For i = 0 To Bang3.RowCount - 1
            If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                Exit For
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Any cell edit in the input grids enables the save button.
    ''' </summary>
    Private Sub BangNhapcanhdo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BangNhapcanhdo.CellValueChanged
        tbSaveFile.Enabled = True
    End Sub

    Private Sub BangNhapgocdo_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BangNhapgocdo.CellValueChanged
        tbSaveFile.Enabled = True
    End Sub

    Private Sub BangNhappvigoc_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BangNhappvigoc.CellValueChanged
        tbSaveFile.Enabled = True
    End Sub

    Private Sub BangNhapdiemgoc_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BangNhapdiemgoc.CellValueChanged
        tbSaveFile.Enabled = True
    End Sub

    Private Sub Bang3_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang3.CellValueChanged
        ' Editing the last column appends a new one, so an empty route column is always available
        ' to the right.
        If e.ColumnIndex = Bang3.ColumnCount - 1 Then Bang3.ColumnCount += 1
    End Sub

    Private Sub Bang3_ColumnAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Bang3.ColumnAdded
        ' New route columns cannot be sorted, which keeps the entered point order of each route
        ' intact.
        Bang3.Columns(e.Column.Index).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    Private Sub txtma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtma.Click
        txtma.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves focus along the chain txttenluoi, txtma, txtmb, txtmsa, txtmsb, CboSSCanh. Keys
    ''' listed in KyTuChuoi are rejected; digits, '.', '-', '+', space and Enter are not listed, so
    ''' they pass.
    ''' </summary>
    Private Sub txtma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtma.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar) : Dim KyTuChuoi As String
        If KeyAscii = 13 Then
            txtmb.Focus()
        End If
        KyTuChuoi = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        ' For example, typing 'k' is found in the string, KeyAscii becomes 0 and the key is
        ' dropped after the warning.
        If InStr(1, KyTuChuoi, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        ' Writing back Chr(0) and setting Handled together stop the rejected character from
        ' reaching the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmb.Click
        txtmb.SelectAll()
    End Sub

    ''' <summary>
    ''' Same filter as txtma; Enter moves to txtmsa.
    ''' </summary>
    Private Sub txtmb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar) : Dim KyTuChuoi As String
        If KeyAscii = 13 Then
            txtmsa.Focus()
        End If
        KyTuChuoi = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, KyTuChuoi, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtmsa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmsa.Click
        txtmsa.SelectAll()
    End Sub

    ''' <summary>
    ''' Selecting on entry lets a tabbed-in value be replaced by typing over it.
    ''' </summary>
    Private Sub txtmsa_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmsa.Enter
        txtmsa.SelectAll()
    End Sub

    ''' <summary>
    ''' Same filter; Enter moves to txtmsb.
    ''' </summary>
    Private Sub txtmsa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsa.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar) : Dim KyTuChuoi As String
        If KeyAscii = 13 Then
            txtmsb.Focus()
        End If
        KyTuChuoi = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, KyTuChuoi, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtmsb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmsb.Click
        txtmsb.SelectAll()
    End Sub

    Private Sub txtmsb_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmsb.Enter
        txtmsb.SelectAll()
    End Sub

    ''' <summary>
    ''' Same filter; Enter ends the chain at CboSSCanh.
    ''' </summary>
    Private Sub txtmsb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar) : Dim KyTuChuoi As String
        If KeyAscii = 13 Then
            CboSSCanh.Focus()
        End If
        KyTuChuoi = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, KyTuChuoi, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txttenluoi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txttenluoi.Click
        txttenluoi.SelectAll()
    End Sub

    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' Only warns; the text is not shortened, and the warning repeats on every further change
        ' while the length stays above 74.
        If Len(txttenluoi.Text) > 74 Then MsgBox("Tên lưới quá dài")
    End Sub

    Private Sub txttenluoi_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.Enter
        txttenluoi.SelectAll()
    End Sub

    ''' <summary>
    ''' The name box has no character filter; Enter only moves focus to txtma.
    ''' </summary>
    Private Sub txttenluoi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txttenluoi.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtma.Focus()
        End If
        ' KeyAscii is never set to 0 here, so every key reaches the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtHo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHo.Click
        txtHo.SelectAll()
    End Sub

    Private Sub txtHo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHo.Enter
        txtHo.SelectAll()
    End Sub

    ''' <summary>
    ''' Same character filter as the accuracy boxes, but Enter does not move focus.
    ''' </summary>
    Private Sub txtHo_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim KyTuChuoi As String
        KyTuChuoi = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, KyTuChuoi, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' With Check1 off, the group is disabled and the height grid hidden, leaving the point grid at
    ''' full height 364. With Check1 on, checking OptTungdiem shrinks the point grid to 177 to make
    ''' room for the height grid and its load button.
    ''' </summary>
    Private Sub OptTungdiem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptTungdiem.CheckedChanged
        If Check1.Checked = True Then
            GrpHCC.Enabled = True
            If OptTungdiem.Checked = False Then
                BangNhapdiemgoc.Height = 364
                BangNhapdocao.Visible = False
                CmdNhapdocao.Enabled = False
            Else
                BangNhapdiemgoc.Height = 177
                BangNhapdocao.Visible = True
                CmdNhapdocao.Enabled = True
            End If
        Else
            GrpHCC.Enabled = False
            BangNhapdiemgoc.Height = 364
            BangNhapdocao.Visible = False
            CmdNhapdocao.Enabled = False
        End If
    End Sub
    Private Sub Check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        ' Reuses the same layout logic so both controls always produce a consistent layout.
        OptTungdiem_CheckedChanged(sender, e)
    End Sub

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' Runtime errors in any stage are skipped silently; stages report problems through
        ' mdString.Coloi, which is reset here before the run.
        On Error Resume Next
        mdString.Coloi = False
        ProgressBar1.Visible = True : ProgressBar1.Value = 0
        Tenluoi = txttenluoi.Text
        ' Val reads the leading number of each box, so blank or non-numeric text gives 0, which
        ' the checks below reject.
        mb = Val(txtmb.Text) : msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text) : ma = Val(txtma.Text)
        Call DocTriDo() : ProgressBar1.Value = 2 : Call KiemtraTendiem()
        ' Stops after reading and the name check if either set the error flag.
        If mdString.Coloi Then ProgressBar1.Visible = False : Exit Sub
        nxd = 2 * sdm : ngc = ngoc + ncanh
        ' a has at least 8 elements (indices 0 to 7), even for small networks.
        If nxd < 7 Then ReDim a(7) Else ReDim a(nxd)
        ' R holds a packed triangular matrix plus one extra vector: nxd = 10 gives an upper bound
        ' of 55 + 10 = 65. V has one slot per angle, distance and azimuth observation.
        ReDim R(nxd * (nxd + 1) / 2 + nxd) : ReDim X(nxd) : ReDim V(ngoc + ncanh + npvi)
        ReDim ir(nxd) : ReDim Major(sdm) : ReDim Minor(sdm) : ReDim MajorAngle(sdm)
        For i = 0 To nxd
            ' ir(i) is the start of row i in the packed triangle: 0, 1, 3, 6 for i = 0 to 3;
            ' i*(i+1) is always even, so the division is exact.
            ir(i) = i * (i + 1) / 2
        Next i
        'Bổ sung đoạn tối đa tên điểm
        If mdTalsaTro.FindKey() = False And FindSerial() = False Then
            If nxd > 80 Then 'Đoạn này chỉ dùng khi công khai phần mềm
                ProgressBar1.Visible = False
                MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbNewLine & "Số lượng điểm không quá 50 điểm." & vbNewLine & vbNewLine & "Xin vui lòng cắm khoá cứng hoặc" & vbNewLine & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
                If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
                    Dim frm As New frmDangky
                    frm.ShowDialog()
                End If
                Exit Sub
            End If
        End If
        'Kết thúc đoạn bổ sung
        If (ngoc = 0 And ncanh = 0 And npvi = 0) Then
            MsgBox("Bạn chưa nhập số liệu ", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If npvi > 0 And Val(txtma.Text) <= 0 Then
            MsgBox("Bạn chưa nhập sai số đo phương vị gốc", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If ngoc > 0 And Val(txtmb.Text) <= 0 Then
            MsgBox("Bạn chưa nhập sai số đo góc", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ' The two accuracy terms are summed, so msa = 0 with msb = 2 still passes.
        If (ncanh > 0 And (Val(txtmsa.Text) + Val(txtmsb.Text)) <= 0) Then
            MsgBox("Bạn chưa nhập sai số đo a, b của máy đo dài", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ' Angles with azimuths but no distances, and distances with azimuths but no angles, are
        ' both refused.
        If (ngoc <> 0 And ncanh = 0 And npvi <> 0) Then
            MsgBox("Không tính trường hợp lưới chỉ đo góc và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If (ngoc = 0 And ncanh <> 0 And npvi <> 0) Then
            MsgBox("Không tính trường hợp lưới chỉ đo cạnh và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Value = 5
        Call TinhToaDoGanDung()
        '---------------------------------------------------------------------------------
        'Ghi kết quả tính toạ độ gần đúng vào tệp tạm 'KQ.XY'
        FileOpen(2, System.IO.Path.Combine(System.IO.Path.GetTempPath(), "KQ.XY"), OpenMode.Output) 'Doan ghi tam
        For i = 0 To m - 1
            PrintLine(2, diem(i).Ten & "     " & diem(i).X & "     " & diem(i).Y)
        Next
        FileClose(2)
        '--------------------------------------------------------------------------------
        ProgressBar1.Value = 10
        If mdString.Coloi Then ProgressBar1.Visible = False : Exit Sub
        ' The correction step runs only when Check1 is checked and distances exist.
        If Check1.CheckState = CheckState.Checked And (ncanh <> 0) Then Call CaiChinhTriDo()
        If mdString.Coloi Then ProgressBar1.Visible = False : Exit Sub
        Call TinhToanMaTran()
        If mdString.Coloi Then ProgressBar1.Visible = False : Exit Sub
        ' optVi chooses between the Vietnamese and English report writers.
        If optVi.Checked = True Then
            Call GhiKetQuaRaTepWordUNi()
        Else
            Call GhiKetQuaRaTepWordEN()
        End If
        If mdString.Coloi Then ProgressBar1.Visible = False : Exit Sub
        'Tuỳ chọn cho xem tệp kết quả
        ProgressBar1.Visible = False
        ' sFile points to the report file opened below.
        sFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBPT.doc"
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            ' Process.Start opens the report with the application associated with .doc files.
            Call System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBPT.doc")
        End If
        Call XemDoHinh()
    End Sub

    ''' <summary>
    ''' Enter moves to txtHo; the same character filter applies.
    ''' </summary>
    Private Sub txtHm_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHm.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar) : Dim KyTuChuoi As String
        If KeyAscii = 13 Then
            txtHo.Focus()
        End If
        KyTuChuoi = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, KyTuChuoi, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtHm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHm.TextChanged
        ' Any edit to this value selects OptTrungbinh, so typing a value picks that option.
        OptTrungbinh.Checked = True
    End Sub

    ''' <summary>
    ''' The first line of the file is read and discarded. Each later trimmed line is split by
    ''' TachXau into MangXau; a line with exactly two fields becomes a grid row of name and height,
    ''' a blank line ends reading, and other lines get a warning and are skipped.
    ''' </summary>
    Private Sub CmdNhapdocao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNhapdocao.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu độ cao điểm"
            .Filter = "Tệp số liệu (*.H)|*.H|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Cancelling the dialog exits before any file is opened.
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            i = 0
            mdString.dong = LineInput(1)
            Do While Not EOF(1)
                mdString.dong = LineInput(1)
                mdString.dong = Trim(mdString.dong)
                If mdString.dong = "" Then Exit Do
                mdString.TachXau(mdString.dong)
                If UBound(MangXau) = 1 Then
                    i += 1
                    If UBound(MangXau) = 1 Then
                        ' The row count stays one above the filled rows, e.g. the third valid line
                        ' sets 4 rows and fills row index 2, labelled "3".
                        BangNhapdocao.RowCount = i + 1
                        BangNhapdocao.Rows(i - 1).HeaderCell.Value = CStr(i)
                        BangNhapdocao.Rows(i - 1).Cells(0).Value = MangXau(0)
                        BangNhapdocao.Rows(i - 1).Cells(1).Value = MangXau(1)
                    Else
                        MsgBox("Dòng nhập độ cao """ & mdString.dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                        FileClose(1)
                        Exit Sub
                    End If
                Else
                    MsgBox("Dòng có chuỗi """ & mdString.dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
                End If
            Loop
            FileClose(1)
        End If
    End Sub

    ''' <summary>
    ''' Clears the inputs and resets the accuracy boxes to 0.01, 5, 3 and 2; these values pass the
    ''' greater-than-zero checks in Command1_Click.
    ''' </summary>
    Private Sub tbNewFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        On Error Resume Next
        txttenluoi.Text = ""
        ' The numbers are converted to text when assigned to Text.
        txtma.Text = 0.01
        txtmb.Text = 5
        txtmsa.Text = 3
        txtmsb.Text = 2
        BangNhapdiemgoc.Clear()
        BangNhappvigoc.Clear()
        BangNhapgocdo.Clear()
        BangNhapcanhdo.Clear()
        BangNhapdocao.Clear()
        Bang3.Clear()
        lstTendiem.Items.Clear()
        'Tiêu đề
        Me.Text = "BÌNH SAI LƯỚI MẶT BẰNG"
    End Sub

End Class
