' A form that takes survey input, runs the adjustment and draws the result. Command1_Click reads
' the accuracy fields and calls DocTriDo. It then sizes the shared arrays from sdm, checks the
' licence and the input, and calls TinhToaDoGanDung, CaiChinhTriDo (optional), TinhToanMaTran and
' a report writer, stopping whenever Coloi is set. It then opens the report and calls XemDoHinh,
' which reads the same shared arrays to draw points, lines, angle arcs and error ellipses in
' frmDrawing.Draw. The key handlers filter numeric fields and move focus on Enter, and the Bang3
' handlers fill route columns from the point-name list.
Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form
    '---------------------------------------------------------------------------------------
    '----------------------------------------------------------------------

    '------------------------------------------------------------------------------------------
    '________Vẽ độ hình______________________
    Private Sub XemDoHinh()
        ' Each Add call returns the new entity's ID, which is kept here only long enough to move
        ' that entity onto a layer with EntityPutLayerID.
        Dim ObjID As Integer

        DoHinhLuoi()
        frmDrawing.Show()
        With frmDrawing.Draw
            '---------Xoa va tao moi-------------
            .FileNew()

            ' The layer IDs passed to EntityPutLayerID below are fixed numbers (2 to 5), not
            ' values returned by AddLayer.
            .AddLayer("Tendiem", 7, 1, 1)
            ' This is the bounding box. Xmax and Xmin are the largest and smallest X, and Ymax and
            ' Ymin are the largest and smallest Y.
            Dim Xmax = diem(0).X, Ymax = diem(0).Y, Xmin = diem(0).X, Ymin = diem(0).Y
            For i = 0 To nd - 1
                If Xmax < diem(i).X Then Xmax = diem(i).X
                If Ymax < diem(i).Y Then Ymax = diem(i).Y
                If Xmin > diem(i).X Then Xmin = diem(i).X
                If Ymin > diem(i).Y Then Ymin = diem(i).Y

                ' Coordinates go in as (Y, X) throughout this method, so Y is the drawing's first
                ' axis. Text height is stb/25 rounded to a whole number, e.g. stb = 500 gives 20.
                ObjID = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y, diem(i).X, 0, False, Math.Round(stb / 25, 0), 1, 0, 1)

                .EntityPutLayerID(ObjID, 2)
            Next i

            ' Two frames share the centre of the bounding box and add margins of 0.25*stb and
            ' 0.3*stb. For example, with Y from 0 to 1000 and stb = 400, the widths are 1100 and
            ' 1120.
            ObjID = .AddRect((Ymax + Ymin) / 2, (Xmax + Xmin) / 2, 0, 0.25 * stb + Ymax - Ymin, 0.25 * stb + Xmax - Xmin, 0)
            ObjID = .AddRect((Ymax + Ymin) / 2, (Xmax + Xmin) / 2, 0, 0.3 * stb + Ymax - Ymin, 0.3 * stb + Xmax - Xmin, 0)

            .AddLayer("Dohinh", 7, 1, 1)
            ' dohinh is read from 1 to ndohinh, unlike the zero-based loops here; its id and ic
            ' fields are indices into diem and give each line's two ends.
            For i = 1 To ndohinh
                ObjID = .AddLine(diem(dohinh(i).id).Y, diem(dohinh(i).id).X, 0, diem(dohinh(i).ic).Y, diem(dohinh(i).ic).X, 0)
                .EntityPutLayerID(ObjID, 3)
            Next i

            '-----------Ve goc-------------
            .AddLayer("Trido", 7, 1, 1)
            ' For each angle, the directions from ig to it and from ig to ip come from alfa. beta
            ' is their difference folded into 0..2π, e.g. alfaT = 350° and alfaP = 10° give -340°
            ' + 360° = 20°. The variables it, ig, ip, dxt, dyt, dxp, dyp, alfaT and alfaP are not
            ' declared in this method and are overwritten on every pass.
            For i = 0 To ngoc - 1
                it = goc(i).it
                ig = goc(i).ig
                ip = goc(i).ip
                dxt = diem(it).X - diem(ig).X
                dyt = diem(it).Y - diem(ig).Y
                alfaT = alfa(dxt, dyt)

                dxp = diem(ip).X - diem(ig).X
                dyp = diem(ip).Y - diem(ig).Y
                alfaP = alfa(dxp, dyp)

                Dim beta As Double
                beta = alfaP - alfaT
                If beta < 0 Then beta = beta + 2 * Pi

                ' alfa measures from the X axis, but the drawing's first axis is Y, so the start
                ' angle becomes π/2 - alfaP, folded into 0..2π. A direction along +X (alfaP = 0)
                ' becomes π/2.
                alfaP = Pi / 2 - alfaP
                If alfaP < 0 Then alfaP = alfaP + 2 * Pi

                ' The arc radius shrinks as the angle widens: beta = 0 gives stb/8, and beta = π
                ' gives stb/(8+8π), about stb/33.
                ObjID = .AddArc(diem(ig).Y, diem(ig).X, 0, stb / (8 + 8 * beta), alfaP, beta)
                .EntityPutLayerID(ObjID, 4)
            Next i

            '------------Ve sai so diem----------------------------------------------
            .AddLayer("ElipSaiso", 10, 1, 1)
            ' Only the first sdm points get an ellipse, paired by index with Major, Minor and
            ' MajorAngle.
            For i = 0 To sdm - 1
                ' The drawing angle is written back into MajorAngle itself, so anything reading
                ' MajorAngle after this sees the converted value, not the computed one.
                MajorAngle(i) = Pi / 2 - MajorAngle(i)
                If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * Pi
                ' The semi-axes are half of Major and Minor scaled by stb, e.g. Major = 0.02 and
                ' stb = 1000 give 10.
                ObjID = .AddEllipse(diem(i).Y, diem(i).X, 0, stb * Major(i) / 2, stb * Minor(i) / 2, MajorAngle(i))
                .EntityPutLayerID(ObjID, 5)
            Next i
            .Update()
            .Execute(102)
        End With
    End Sub
    ''' <summary>
    ''' Only tab index 4 reacts. Soluong runs before nd is read, so the name list and row count
    ''' follow its result. On Error Resume Next skips any failing step and continues.
    ''' </summary>
    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        On Error Resume Next
        If SSTab1.SelectedIndex = 4 Then
            lstTendiem.Items.Clear()
            '            TEN DIEM
            Soluong()
            For i = 0 To nd - 1
                lstTendiem.Items.Add(diem(i).Ten)
            Next i
            '__________________________________________

            If nd > 0 Then Bang3.RowCount = nd + 3
            For i = 0 To Bang3.RowCount - 2
                Bang3.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next i

            For i = 0 To Bang3.ColumnCount - 1
                Bang3.Columns(i).HeaderText = "Tuyến " & CStr(i + 1)
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Enter puts the selected name into the first cell of the current column whose value compares
    ''' equal to vbNullString. It makes that cell current and then selects the next list item, so
    ''' pressing Enter repeatedly enters consecutive names down the column.
    ''' </summary>
    Private Sub lstTendiem_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstTendiem.KeyPress

        On Error Resume Next
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then '--- tu dong xuong o dung sau cach 1 o ----

            For i = 0 To Bang3.RowCount - 1
                If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = vbNullString Then
                    Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                    Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                    Exit For
                End If
            Next i
            System.Diagnostics.Debug.WriteLine(lstTendiem.SelectedIndex & ";" & lstTendiem.Items.Count)
            ' Selection stops at the last item instead of wrapping around.
            If lstTendiem.SelectedIndex < lstTendiem.Items.Count - 1 Then
                lstTendiem.SetSelected(lstTendiem.SelectedIndex + 1, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A double-click fills the cell the same way as Enter but leaves the list selection where it
    ''' is.
    ''' </summary>
    Private Sub lstTendiem_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTendiem.MouseDoubleClick
        On Error Resume Next
        For i = 0 To Bang3.RowCount - 1
            If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = vbNullString Then
                Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                Exit For
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Any cell edit in the input grids enables tbSaveFile.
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

    ''' <summary>
    ''' Editing the rightmost column appends a new one, so there is always an empty column at the
    ''' right, e.g. editing column index 2 of 3 makes 4 columns. Each added column passes through
    ''' Bang3_ColumnAdded.
    ''' </summary>
    Private Sub Bang3_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang3.CellValueChanged
        '    Kiem tra nhap cot moi do
        If e.ColumnIndex = Bang3.ColumnCount - 1 Then Bang3.ColumnCount = Bang3.ColumnCount + 1
    End Sub

    ''' <summary>
    ''' Sorting is turned off on every new column, so clicking a header cannot reorder the names
    ''' entered in a route.
    ''' </summary>
    Private Sub Bang3_ColumnAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Bang3.ColumnAdded
        Bang3.Columns(e.Column.Index).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub
    Private Sub txtma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtma.Click
        txtma.SelectAll()
    End Sub
    ''' <summary>
    ''' Enter moves focus to txtmb. The same pattern chains txttenluoi, txtma, txtmb, txtmsa, txtmsb
    ''' and CboSSCanh, and also txtHm to txtHo.
    ''' </summary>
    Private Sub txtma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtma.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim FilterStr As String

        If KeyAscii = 13 Then txtmb.Focus()
        FilterStr = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        ' Any key found in FilterStr (punctuation and Latin letters) becomes Chr(0) and is marked
        ' Handled, so it never reaches the box. Binary compare is case-sensitive, which is why
        ' both cases are listed. Digits, '.', '-', '+', space and Backspace are not in the list
        ' and pass.
        If InStr(1, FilterStr, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmb.Click
        txtmb.SelectAll()
    End Sub
    Private Sub txtmb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim FilterStr As String

        If KeyAscii = 13 Then txtmsa.Focus()
        FilterStr = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, FilterStr, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmsa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmsa.Click
        txtmsa.SelectAll()
    End Sub
    Private Sub txtmsa_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmsa.Enter
        txtmsa.SelectAll()
    End Sub
    Private Sub txtmsa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsa.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim FilterStr As String

        If KeyAscii = 13 Then txtmsb.Focus()
        FilterStr = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, FilterStr, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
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
    Private Sub txtmsb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim FilterStr As String

        If KeyAscii = 13 Then Me.CboSSCanh.Focus()
        FilterStr = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, FilterStr, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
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
        ' The check only warns; the text is kept even when it is longer than 74 characters.
        If Len(txttenluoi.Text) > 74 Then
            MsgBox("Tên lưới quá dài")
        End If
    End Sub
    Private Sub txttenluoi_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.Enter
        txttenluoi.SelectAll()
    End Sub
    ''' <summary>
    ''' This box is not filtered. The Handled check only matters if a Chr(0) key arrives.
    ''' </summary>
    Private Sub txttenluoi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txttenluoi.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then txtma.Focus()
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtHo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHo.Click
        txtHo.SelectAll()
    End Sub
    Private Sub txtHo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHo.Enter
        txtHo.SelectAll()
    End Sub
    Private Sub txtHo_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim FilterStr As String
        FilterStr = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, FilterStr, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub
    ''' <summary>
    ''' With Check1 unchecked, GrpHCC is disabled and BangNhapdiemgoc takes the full height of 364.
    ''' With Check1 checked, OptTungdiem decides whether BangNhapdocao and CmdNhapdocao are shown
    ''' and enabled, sharing the space at height 177.
    ''' </summary>
    Private Sub OptTungdiem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptTungdiem.CheckedChanged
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
    Private Sub Check1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        ' Check1 reuses the same layout logic, so both controls leave the layout in the same
        ' state.
        OptTungdiem_CheckedChanged(sender, e)
    End Sub
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' Any runtime error below stops the run and is reported. The Coloi checks after DocTriDo,
        ' after computing the approximate coordinates, after correcting the measurements and after
        ' writing the report are the other places the run stops.
        On Error GoTo Loi


        ' Coloi is cleared first so that a flag left by an earlier run does not stop this one.
        Coloi = False
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        Tenluoi = txttenluoi.Text
        ' Val reads the leading number of the text, so a blank or non-numeric field gives 0, which
        ' the checks below reject where that accuracy is needed.
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)

        DocTriDo()
        ProgressBar1.Value = 2

        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ' nxd is twice sdm, and every array below is sized from it or from the observation counts.
        nxd = 2 * sdm
        ngc = ngoc + ncanh

        ' a always gets at least indices 0 to 7, even for small networks.
        If nxd < 7 Then
            ReDim a(7)
        Else
            ReDim a(nxd)
        End If
        ' R holds a triangle of nxd*(nxd+1)/2 entries plus nxd more, e.g. nxd = 4 gives 10 + 4 =
        ' ReDim R(14). ir(i) receives the triangular numbers 0, 1, 3, 6, 10…, and i*(i+1) is
        ' always even, so the division is exact.
        ReDim R(nxd * (nxd + 1) / 2 + nxd)
        ReDim X(nxd)
        ReDim V(ngoc + ncanh + npvi)
        ReDim ir(nxd)

        ReDim Major(sdm)
        ReDim Minor(sdm)
        ReDim MajorAngle(sdm)

        For i = 0 To nxd
            ir(i) = i * (i + 1) / 2
        Next i

        ' The trial limit applies only when neither FindKey nor FindSerial returns True and nxd is
        ' above 80, that is sdm above 40. And does not short-circuit, so both functions are called
        ' on every run.
        If FindKey() = False And FindSerial() = False And nxd > 80 Then
            ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbCrLf _
            & "Số lượng điểm không quá 50 điểm." & vbCrLf & vbCrLf _
            & "Xin vui lòng cắm khoá cứng hoặc" & vbCrLf & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", vbInformation + vbYesNo, "Thông báo") = vbYes Then
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If

        ' The checks run in order: there must be some data, each observation type present needs a
        ' positive accuracy, and two mixes are refused (angles and azimuths without distances, and
        ' distances and azimuths without angles).
        If ngoc = 0 And ncanh = 0 And npvi = 0 Then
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
        If ncanh > 0 And Val(txtmsa.Text) + Val(txtmsb.Text) <= 0 Then
            MsgBox("Bạn chưa nhập sai số đo a, b của máy đo dài", MsgBoxStyle.Critical, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If ngoc <> 0 And ncanh = 0 And npvi <> 0 Then
            MsgBox("Không tính trường hợp lưới chỉ đo góc và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If ngoc = 0 And ncanh <> 0 And npvi <> 0 Then
            MsgBox("Không tính trường hợp lưới chỉ đo cạnh và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ProgressBar1.Value = 5
        TinhToaDoGanDung()

        ' KQ.XY under Documents\CalviMex receives the first m points as name, X and Y separated by
        ' five spaces. It is written before Coloi is checked, so it is written even if
        ' TinhToaDoGanDung set Coloi.
        System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex")
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQ.XY", OpenMode.Output)
        For i = 0 To m - 1
            PrintLine(2, diem(i).Ten & "     " & diem(i).X & "     " & diem(i).Y)
        Next i
        FileClose(2)
        ProgressBar1.Value = 10

        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ' CaiChinhTriDo runs only when Check1 is checked and there are distances to correct.
        If Me.Check1.CheckState = CheckState.Checked And ncanh <> 0 Then CaiChinhTriDo()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        TinhToanMaTran()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ' optVi picks which writer runs; the step that follows loads KQBSMBPT.doc as rich text
        ' either way.
        If Me.optVi.Checked = True Then
            GhiKetQuaRaTepWordUNi()
        Else
            GhiKetQuaRaTepWordEN()
        End If

        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Visible = False
        sFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBPT.doc"
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        ' The form is minimised, and the same file can also be handed to its default application
        ' through Process.Start before the drawing is built.
        Me.WindowState = FormWindowState.Minimized
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            Call System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBPT.doc")
        End If

        XemDoHinh()
        Exit Sub
' The error path closes file number 2, since an error may occur while KQ.XY is open, then hides
' the progress bar and shows the error text.
Loi:
        FileClose(2)
        ProgressBar1.Visible = False
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo")

    End Sub
    Private Sub txtHm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHm.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim FilterStr As String

        ' Enter moves focus to txtHo, and the same key filter as the other numeric boxes applies.
        If KeyAscii = 13 Then txtHo.Focus()
        FilterStr = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, FilterStr, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub txtHm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHm.TextChanged
        ' Typing in txtHm selects OptTrungbinh.
        OptTrungbinh.Checked = True
    End Sub
End Class
