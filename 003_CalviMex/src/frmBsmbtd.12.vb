' Runs a plane-network adjustment from this form. Grids and text boxes supply point names,
' observations and a priori errors, and Command1_Click runs the steps in a fixed order over arrays
' shared with other code: diem, goc, canh, pvi and their counts. Soluong must size the arrays
' before DocTriDo fills them. TimDiemMoi runs only after the first sdg names are copied from
' BangNhapdiemgoc, and later code takes nd as the full point count. A shared coloi flag, cleared
' at the start of a run, is checked between steps to abort. XemDoHinh then plots names, network
' lines, measured angles and error ellipses, while the tab and list handlers let the user build
' routes in Bang3 by picking names.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmBsmbtd
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Inside this class the name Point resolves to this structure rather than to any imported type
	''' of the same name.
	''' </summary>
	Private Structure Point
		Dim Ten As String
		Dim X As Double
		Dim Y As Double
		Dim ma As Short
	End Structure
	''' <summary>
	''' dt, dg and dp match the three names that XemDoHinh passes to tgp from each goc entry.
	''' </summary>
	Private Structure Angle
		Dim dt As String
		Dim dg As String
		Dim dp As String
        Dim rad As Double
	End Structure
	Private Structure Azimuth
		Dim dd As String
		Dim dc As String
        Dim rad As Double
	End Structure
	Private Structure Distance
		Dim dd As String
		Dim dc As String
		Dim s As Double
	End Structure
	Private Structure Triangle
		Dim Dinh1 As String
		Dim Dinh2 As String
		Dim Dinh3 As String
		Dim W As Double
	End Structure
	''' <summary>
	''' Unlike the other structures, which store point names as strings, these fields are Short.
	''' </summary>
	Private Structure Shape
		Dim dd As Short
		Dim dc As Short
		Dim ma As Short
	End Structure
    ''' <summary>
    ''' Rereads the observations and rebuilds the network lines before drawing, so the plot reflects
    ''' the current grid content. With On Error Resume Next a failing step is skipped and drawing
    ''' goes on with whatever state remains.
    ''' </summary>
    Public Sub XemDoHinh()
		On Error Resume Next
		Dim id As Integer
		Dim alfa As Double
		Call DocTriDo()
		Call DoHinhLuoi()
		frmDrawing.Show()
		frmDrawing.Draw.FileNew()
		
		' Each layer is created just before its entities. Every point's Y is passed as the
		' drawing's first coordinate and X as the second. Text height is stb/25 rounded, so stb
		' 100 gives 4.
		frmDrawing.Draw.AddLayer("Tendiem", 7, 1, 1)
		For i = 0 To nd - 1
			id = frmDrawing.Draw.AddText2((Trim(diem(i).Ten)), diem(i).Y, diem(i).X, 0, 0, System.Math.Round(stb / 25, 0), 1, 0, 1)
			frmDrawing.Draw.EntityPutLayerID(id, 2)
		Next 
		
		frmDrawing.Draw.AddLayer("Dohinh", 7, 1, 1)
		' dohinh is walked from 1 to ndohinh, not from 0, and its dd and dc are used directly as
		' indices into diem.
		For i = 1 To ndohinh
            id = frmDrawing.Draw.AddLine(diem(dohinh(i).dd).Y, diem(dohinh(i).dd).X, 0, diem(dohinh(i).dc).Y, diem(dohinh(i).dc).X, 0)
            frmDrawing.Draw.EntityPutLayerID(id, 3)
        Next 
		
		frmDrawing.Draw.AddLayer("Trido", 7, 1, 1)
		For i = 0 To ngoc - 1
			' it, ig and ip are read right after tgp, which takes the angle's three names. Each
			' arm's azimuth comes from mdTopo.alfa on the coordinate differences from the station
			' ig.
			Call tgp(goc(i).dt, goc(i).dg, goc(i).dp)
            dxt = diem(it).X - diem(ig).X : dyt = diem(it).Y - diem(ig).Y : alfaT = mdTopo.alfa(dxt, dyt)
            dxp = diem(ip).X - diem(ig).X : dyp = diem(ip).Y - diem(ig).Y : alfaP = mdTopo.alfa(dxp, dyp)
            ' The swept angle is the right arm's azimuth minus the left arm's, wrapped into 0..2π.
            ' A left arm of 5.5 rad and a right arm of 0.5 rad give -5.0, which wraps to 1.283.
            alfa = alfaP - alfaT : If alfa < 0 Then alfa = 6.28318530717958 + alfa
            ' π/2 minus the azimuth turns it into an angle in the swapped drawing axes, wrapped to
            ' stay positive; this is the arc's start.
            alfaP = 1.570796326794895 - alfaP : If alfaP < 0 Then alfaP = 6.28318530717958 + alfaP
            
            ' The radius is stb/(8+8·alfa), so a right angle of 1.571 rad gives stb/20.57 and
            ' wider angles draw smaller arcs around the station.
            id = frmDrawing.Draw.AddArc(diem(ig).Y, diem(ig).X, 0, stb / (4 * 2 + 4 * 2 * alfa), alfaP, alfa)
            frmDrawing.Draw.EntityPutLayerID(id, 4)
        Next 
		
		frmDrawing.Draw.AddLayer("ElipSaiso", 10, 1, 1)
		
		For i = 0 To nd - 1
            ' MajorAngle is overwritten in place with the converted angle, so the stored value
            ' changes each time this runs.
            MajorAngle(i) = 1.570796326794895 - MajorAngle(i) : If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 6.28318530717958
			
			' The semi-axes are stb times half of Major and Minor, scaled the same way as the arcs
			' and text.
			id = frmDrawing.Draw.AddEllipse(diem(i).Y, diem(i).X, 0, stb * (Major(i)) / 2, stb * (Minor(i)) / 2, MajorAngle(i))
			frmDrawing.Draw.EntityPutLayerID(id, 5)
		Next 
		
		frmDrawing.Draw.Update()
		
		frmDrawing.Draw.Execute(102)
	End Sub
	Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
		On Error Resume Next
        ' Selecting tab index 4 rebuilds the name list and the route grid from the current input.
        If SSTab1.SelectedIndex = 4 Then
            lstTendiem.Items.Clear() : Call Soluong()

            ' The arrays are sized from the counts Soluong just set, and diem gets sdg+1 slots
            ' before the names are copied in.
            ReDim goc(ngoc), canh(ncanh), pvi(npvi + 1), diem(sdg)
            For i = 0 To sdg - 1
                diem(i).Ten = BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString
            Next

            DocTriDo()

            ' The list is filled after TimDiemMoi, with all nd names.
            TimDiemMoi()
            For i = 0 To nd - 1
                lstTendiem.Items.Add((diem(i).Ten))
            Next

            ' Bang3 gets three spare rows beyond the point count. When nd is 0 its row count is
            ' left as it was.
            If nd > 0 Then
                Bang3.RowCount = nd + 3
            End If
            ' The last row is skipped, so nd 5 gives 8 rows with headers 1 to 7.
            For i = 0 To (Bang3.RowCount - 2)
                Bang3.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next
            For i = 0 To Bang3.ColumnCount - 1
                Bang3.Columns(i).HeaderText = "Tuyến " & (i + 1)
            Next
        End If
	End Sub
	
	Private Sub lstTendiem_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstTendiem.KeyPress
		On Error Resume Next
        ' Enter writes the selected name into the first empty cell of the current column and moves
        ' the current cell there. It then advances the selection, so repeated Enter copies names
        ' down in list order. When the column is full nothing is written but the selection still
        ' advances.
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
		If KeyAscii = 13 Then
			For i = 0 To Bang3.RowCount - 1
				If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
					Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
					Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
					Exit For
				End If
			Next 
			If lstTendiem.SelectedIndex < lstTendiem.Items.Count - 1 Then
				lstTendiem.SetSelected(lstTendiem.SelectedIndex + 1, True)
			End If
		End If
	End Sub
	''' <summary>
	''' Performs the same fill as Enter but leaves the list selection where it is.
	''' </summary>
	Private Sub lstTendiem_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTendiem.MouseDoubleClick
		On Error Resume Next
		For i = 0 To Bang3.RowCount - 1
			If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
				Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
				Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
				Exit For
			End If
		Next 
	End Sub
	Private Sub Bang3_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang3.CellValueChanged
		' Editing the last column appends a new one, so the grid always keeps an empty trailing
		' column for the next route.
		If e.ColumnIndex = Bang3.ColumnCount - 1 Then
			Bang3.ColumnCount = Bang3.ColumnCount + 1
		End If
	End Sub
	Private Sub Bang3_ColumnAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Bang3.ColumnAdded
		' A header click cannot reorder the rows, which keep names in the order they were entered.
		Bang3.Columns(e.Column.Index).SortMode = DataGridViewColumnSortMode.NotSortable
	End Sub
	Private Sub txtma_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtma.Click
		txtma.SelectAll()
	End Sub
	Private Sub txtma_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtma.Enter
		txtma.SelectAll()
	End Sub
    ''' <summary>
    ''' Only characters in the so list are rejected, so digits, '.', '-', '+', space, backspace and
    ''' Enter pass through. A rejected key becomes Chr(0) and is marked Handled so it never reaches
    ''' the box. Enter moves focus along the cycle txtma, txtmb, txtmsa, txtmsb, txtma.
    ''' </summary>
    Private Sub txtma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtma.KeyPress
        Dim KeyAscii As Short
        Dim so As String

        KeyAscii = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then txtmb.Focus()
        so = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, so, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmb.Click
        txtmb.SelectAll()
    End Sub
    Private Sub txtmb_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmb.Enter
        txtmb.SelectAll()
    End Sub
    ''' <summary>
    ''' This uses the same filter as txtma_KeyPress, and Enter moves focus to txtmsa.
    ''' </summary>
    Private Sub txtmb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmb.KeyPress
        Dim KeyAscii As Short
        Dim so As String

        KeyAscii = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then txtmsa.Focus()
        so = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, so, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmsa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmsa.Click
        txtmsa.SelectAll()
    End Sub
    Private Sub txtmsa_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmsa.Enter
        txtmsa.SelectAll()
    End Sub
    ''' <summary>
    ''' This uses the same filter, and Enter moves focus to txtmsa's partner txtmsb.
    ''' </summary>
    Private Sub txtmsa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsa.KeyPress
        Dim KeyAscii As Short
        Dim so As String

        KeyAscii = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            txtmsb.Focus()
        End If
        so = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, so, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmsb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtmsb.Click
        txtmsb.SelectAll()
    End Sub
    Private Sub txtmsb_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmsb.Enter
        txtmsb.SelectAll()
    End Sub
    ''' <summary>
    ''' This uses the same filter, and Enter wraps focus back to txtma.
    ''' </summary>
    Private Sub txtmsb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsb.KeyPress
        Dim KeyAscii As Short
        Dim so As String

        KeyAscii = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            txtma.Focus()
        End If
        so = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, so, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txttenluoi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenluoi.Click
        txttenluoi.SelectAll()
    End Sub
    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' The message warns only; the text is not shortened.
        If Len(txttenluoi.Text) > 74 Then
            MsgBox("Tên lưới quá dài")
        End If
    End Sub
    Private Sub txttenluoi_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.Enter
        txttenluoi.SelectAll()
    End Sub
    Private Sub txttenluoi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txttenluoi.KeyPress
        Dim KeyAscii As Short
        ' No characters are filtered here. AscW is used, and Enter moves focus to txtma.
        KeyAscii = CShort(AscW(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            txtma.Focus()
        End If
        eventArgs.KeyChar = ChrW(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	Private Sub CmdNhapdocao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNhapdocao.Click
		
	End Sub
	Private Sub txtHm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHm.Click
		txtHm.SelectAll()
		' Clicking or entering txtHm checks OptTrungbinh, whose handler hides BangNhapdocao.
		OptTrungbinh.Checked = True
	End Sub
	Private Sub txtHm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHm.Enter
		txtHm.SelectAll()
		OptTrungbinh.Checked = True
	End Sub
    Private Sub txtHm_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHm.KeyPress
        Dim KeyAscii As Short
        Dim so As String

        KeyAscii = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then txtHo.Focus()
        so = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, so, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    
    Private Sub txtHo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHo.Click
        txtHo.SelectAll()
    End Sub
    Private Sub txtHo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHo.Enter
        txtHo.SelectAll()
    End Sub
    ''' <summary>
    ''' This uses the same filter as the other numeric boxes, but Enter does not move focus.
    ''' </summary>
    Private Sub txtHo_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHo.KeyPress
        Dim KeyAscii As Short
        Dim so As String

        KeyAscii = CShort(Asc(eventArgs.KeyChar))

        so = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, so, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub
	Private Sub OptTrungbinh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptTrungbinh.CheckedChanged
		
		' When checked, the height grid is hidden and focus goes to txtHm; when unchecked, the
		' grid is shown.
		If OptTrungbinh.Checked = True Then
			BangNhapdocao.Visible = False
			txtHm.Focus()
		Else
			BangNhapdocao.Visible = True
			
		End If
		
	End Sub
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' An error in any step stops the run, as does coloi, reset here and checked between
        ' steps.
        On Error GoTo LoiBinhSai

        coloi = False
        ProgressBar1.Visible = True : ProgressBar1.Value = 0
        Tenluoi = txttenluoi.Text

        ' Val reads the leading number and gives 0 for empty or nonnumeric text, which the checks
        ' below treat as missing.
        mb = Val(txtmb.Text)
        msa = Val(txtmsa.Text)
        msb = Val(txtmsb.Text)
        ma = Val(txtma.Text)

        '==Bang nhap tri do ==================
        Call Soluong()
        ' P gets one slot per observation of any type.
        ReDim goc(ngoc), canh(ncanh), pvi(npvi + 1), P(ngoc + ncanh + npvi)
        ReDim diem(sdg)
        For i = 0 To sdg - 1
            ' Names are trimmed here before DocTriDo and KiemtraTendiem compare them.
            diem(i).Ten = Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString)
        Next

        Call DocTriDo()

        ProgressBar1.Value = 5
        Call TimDiemMoi()

        Call KiemtraTendiem()

        ProgressBar1.Value = 10
        If coloi = True Then
            ProgressBar1.Visible = False : Exit Sub
        End If

        ' m counts all observations. nxd counts the unknowns, two per point. ngc counts angles
        ' plus distances.
        m = ngoc + ncanh + npvi
        nxd = 2 * nd
        ngc = ngoc + ncanh

        ' a always has at least eight elements, indices 0 to 7.
        If nxd < 7 Then
            ReDim a(7)
        Else
            ReDim a(nxd)
        End If
        ' R holds a packed lower triangle plus one extra column, and ir(i) = i(i+1)/2 is the
        ' offset of row i. For nd 3, nxd is 6, R is sized 27 and ir holds 0, 1, 3, 6, 10, 15, 21.
        ' Only ir(0..nxd) is filled.
        ReDim R((nxd * (nxd + 1) / 2 + nxd)), X(nxd), V(m), ir(nxd * (nxd + 1) / 2)
        ReDim Major(nd), Minor(nd), MajorAngle(nd)

        For i = 0 To nxd
            ir(i) = i * (i + 1) / 2
        Next

        ' Every observation type that is present needs a positive a priori error. Distances are
        ' accepted if either a or b is positive.
        If ngoc = 0 And ncanh = 0 And npvi = 0 Then
            MsgBox("Bạn chưa nhập số liệu đo", MsgBoxStyle.Critical, "Thông báo")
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
        ' These two combinations are refused.
        If ngoc <> 0 And ncanh = 0 And npvi <> 0 Then
            MsgBox("Không tính trường hợp lưới chỉ đo goc và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        If ngoc = 0 And ncanh <> 0 And npvi <> 0 Then
            MsgBox("Không tính trường hợp lưới chỉ đo cạnh và phương vị", MsgBoxStyle.Information, "Thông báo")
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ' Approximate coordinates are computed only when points exist beyond the sdg names taken
        ' from BangNhapdiemgoc.
        If sdg < nd Then Call TinhToaDoGanDung()

        ProgressBar1.Value = 15
        If coloi = True Then
            ProgressBar1.Visible = False : Exit Sub
        End If
        ' Observation correction runs only when Check1 is ticked and distances exist.
        If Check1.CheckState = 1 And ncanh <> 0 Then Call CaiChinhTriDo()
        If coloi = True Then
            ProgressBar1.Visible = False : Exit Sub
        End If

        ' Points with index below sdm get ma 0 and the rest get 1, before the matrix step reads
        ' them.
        For i = 0 To nd - 1
            If i < sdm Then
                diem(i).ma = 0
            Else
                diem(i).ma = 1
            End If
        Next

        Call TinhToanMaTran()
        ProgressBar1.Value = 45
        ' coloi is checked before the reports are written, so a failed matrix step writes none,
        ' and again after them for a failed report.
        If coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        Call GhiKetQuaRaTepText()
        Call GhiKetQuaRaTepWord()
        ProgressBar1.Value = 100
        If coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Visible = False

        ' The report is shown only on request. frmFormatFile sets FormatFile, which picks which
        ' file to load.
        If MsgBox("Đã bình sai xong: Bạn có muốn xem kết quả không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
            frmFormatFile.ShowDialog()
            ' "Text" loads the .kq file as plain text. Any other choice loads the .doc file as
            ' RichText, so that file must hold RTF.
            If FormatFile = "Text" Then
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBTD.kq"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            Else
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBTD.doc"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            End If
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            ' This form is minimized so the document window stays in view.
            WindowState = FormWindowState.Minimized
            'KQ trong Word
            If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
                ' The path is wrapped in quote marks so a folder name with spaces reaches Word as
                ' a single argument.
                Process.Start("winword.exe", Chr(34) & Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBTD.doc" & Chr(34))
            End If

        End If

        If MsgBox("Bạn có muốn xem đồ hình không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
            Call XemDoHinh()
        End If
        ' The early exit keeps a successful run from falling into the error handler.
        Exit Sub
LoiBinhSai:
        ' Any runtime error in this procedure lands here, hides the progress bar and shows the
        ' error description.
        ProgressBar1.Visible = False
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo")
    End Sub

End Class
