' Checks height routes, runs the full network computation and fills the point-entry grids for this
' form. The route check calls DocTriDo, walks each route column of Bang3 point by point and sums
' the measured height differences and weights. It compares that sum with the difference of the end
' points' stored heights and writes an RTF report to KQKTT.KT in Documents\CalviMex. The
' computation run calls DocTriDo, TinhDoCaoGanDung, TinhToanMaTran and the report writers in that
' order, and stops when the shared Coloi flag comes back True. All handlers share the module-level
' nd, ndo, nxd, diem and trido and the form-level loop indices i and j, so DocTriDo (and Soluong
' for the grid) must run before those values are read.
Partial Friend Class frmBsTHQTL
    Inherits System.Windows.Forms.Form

    Private Sub cmdKiemtra_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdKiemtra.Click
        ' A failing statement is skipped and the report continues. Only a report that cannot be
        ' opened (held open in another program) stops the check with the error.
        On Error Resume Next
        Dim hld As Double, delta As Integer, td As Integer
        Dim tongtriso As Double
        Dim hC As Double, s As Integer, d1 As Integer, d2 As Integer
        Dim ten1 As String, ten2 As String, chuoi As String
        Dim s1, s2 As String
        s1 = "" : s2 = ""
        ' Refreshes the point list diem and the measurement list trido that the route walk below
        ' searches by name.
        Call DocTriDo()
        Err.Clear()
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.KT", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, Me.Text) : Exit Sub
        PrintLine(2, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(2, UnicodeToRTF("\par }{\b\f0\fs28                KẾT QUẢ KIỂM TRA TUYẾN"))
        ' Centres the network name on a line of about 62 characters, for example a 20-character
        ' name gets 31 - 10 = 21 leading spaces; Math.Max stops a long name from giving a negative
        ' count.
        PrintLine(2, UnicodeToRTF("\par " & Space(Math.Max(0.0, 31 - Fix(Len(txttenluoi.Text) / 2))) & txttenluoi.Text))
        PrintLine(2, UnicodeToRTF("\par }{\f0\fs28 "))
        ' Counts usable route columns from the left, stopping at the first column whose top three
        ' cells are not all filled, so a route needs at least three points and any columns after a
        ' gap are ignored.
        s = 0
        For Me.i = 0 To Me.Bang3.ColumnCount - 1
            If Me.Bang3.Rows(0).Cells(Me.i).Value <> Nothing And Me.Bang3.Rows(1).Cells(Me.i).Value <> Nothing And Me.Bang3.Rows(2).Cells(Me.i).Value <> Nothing Then
                s = s + 1
            Else
                Exit For
            End If
        Next
        For Me.i = 0 To s - 1
            k = 0 : hld = 0 : hC = 0 : chuoi = ""
            tongtriso = 0.0#
            ' k becomes the number of filled cells from the top of this column down to the first
            ' empty one; rows below an empty cell are not part of the route.
            For Me.j = 0 To Me.Bang3.RowCount - 1
                If Me.Bang3.Rows(Me.j).Cells(Me.i).Value <> Nothing Then
                    k = k + 1
                Else
                    Exit For
                End If
            Next
            ten2 = CType(Me.Bang3.Rows(0).Cells(Me.i).Value, String)
            ten1 = CType(Me.Bang3.Rows(k - 1).Cells(Me.i).Value, String)
            chuoi = Trim(ten2)
            d1 = -1 : d2 = -1
            ' Finds the start and end points by exact name; if a name occurs twice in diem the
            ' first match is used.
            For delta = 0 To nd - 1
                If ten2 = diem(delta).ten Then d1 = delta : Exit For
            Next
            For delta = 0 To nd - 1
                If ten1 = diem(delta).ten Then d2 = delta : Exit For
            Next
            ' A route whose first or last point is not in the point list gets only a message line
            ' and no closure figures.
            If d1 < 0 Or d2 < 0 Then
                PrintLine(2, UnicodeToRTF("\par     Tuyến " & CStr(i + 1) & ": không tìm thấy điểm đầu hoặc điểm cuối" & vbCrLf))
                Continue For
            End If
            ' hld is the height difference the known heights require between the end points, the
            ' target for the measured sum.
            hld = diem(d2).H - diem(d1).H
            ' Walks each segment from row j-1 to row j; d1 holds the previous point and d2 the
            ' current one, and they move forward together at the end of each pass.
            For Me.j = 1 To k - 1
                ten1 = CType(Me.Bang3.Rows(Me.j).Cells(Me.i).Value, String)
                chuoi = chuoi & ", " & Trim(ten1)
                For delta = 0 To nd - 1
                    If ten1 = diem(delta).ten Then d2 = delta : Exit For
                Next
                ' Every stored measurement between the two points counts, so repeated measurements
                ' of one segment are all added. A measurement stored from d1 to d2 adds its hi,
                ' one stored in the opposite direction subtracts it, and both add their sn weight.
                For td = 0 To ndo - 1
                    If trido(td).ds = diem(d1).ten And trido(td).dt = diem(d2).ten Or trido(td).ds = diem(d2).ten And trido(td).dt = diem(d1).ten Then
                        If trido(td).ds = diem(d1).ten And trido(td).dt = diem(d2).ten Then
                            hC += trido(td).hi : tongtriso += trido(td).sn
                        End If
                        If trido(td).ds = diem(d2).ten And trido(td).dt = diem(d1).ten Then
                            hC -= trido(td).hi : tongtriso += trido(td).sn
                        End If
                    End If
                Next
                ten2 = ten1 : d1 = d2
            Next
            PrintLine(2, UnicodeToRTF("\par     Tuyến " & CStr(i + 1) & ": " & chuoi))
            PrintLine(2, UnicodeToRTF("\par             - Số đoạn đo N = " & CStr(k - 1)))
            If Me.optBStheotram.Checked = True Then
                PrintLine(2, UnicodeToRTF("\par             - Tổng số trạm máy [n] = " & Format((tongtriso), "0.000") & " (trạm)"))
            Else
                PrintLine(2, UnicodeToRTF("\par             - Chiều dài tuyến [S] = " & Format((tongtriso), "0.000") & " (km)"))
            End If
            ' Worked example: heights 10.000 at A and 12.000 at C give hld = 2.000; measured A to
            ' B 1.205 and B to C 0.790 give hC = 1.995, so Wh = (1.995 - 2.000) * 1000 = -5.0 mm.
            ' A C-to-B entry of -0.790 is subtracted and gives the same +0.790.
            PrintLine(2, UnicodeToRTF("\par             - Sai số khép Wh = " & Format((hC - hld) * 1000, "0.0") & " (mm)"))
            ' Allowed closure is txtmo times the square root of the summed weights, for example 20
            ' * sqrt(1.2) = 21.9 mm for segment weights 0.5 and 0.7.
            PrintLine(2, UnicodeToRTF("\par             - Sai số khép cho phép Wh(gh) = " & Format((Val(txtmo.Text) * Math.Sqrt(tongtriso)), "0.0") & " (mm)" & vbCrLf))
        Next i
        ' Pads a day or month below 10 with a leading zero so the date prints as two digits.
        If Today.Day < 10 Then s1 = "0"
        If Len(Today.Day) = 3 Then s1 = ""
        If Today.Month < 10 Then s2 = "0"
        If Len(Today.Month) = 3 Then s2 = ""
        PrintLine(2, "         ==================================================" & vbCrLf)
        PrintLine(2, UnicodeToRTF("\par                               Ngày " & s1 & Today.Day & " tháng " & s2 & Month(Today) & " năm " & Year(Today) & vbCrLf))
        PrintLine(2, UnicodeToRTF("\par        Ng" & ChrW(173) & "ười  thực  hiện đo :........................" & vbCrLf))
        PrintLine(2, UnicodeToRTF("\par        Ng" & ChrW(173) & "ười tính toán ghi sổ :........................" & vbCrLf))
        PrintLine(2, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm DSurvey " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf))
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        PrintLine(2, "\par}}") : FileClose(2)
        If MsgBox("Đã kiểm tra tuyến. Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
            sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.KT"
            ' Shows the report in the shared document form and minimises this one so that form is
            ' the one left in view.
            frmDocument.rtfText.LoadFile(sFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
        Else : Exit Sub
        End If
    End Sub
    Private Sub Command1_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command1.Click
        On Error Resume Next
        ' Coloi is cleared here and each later step can set it; every check below hides the
        ' progress bar and stops the run.
        Coloi = False
        Me.ProgressBar1.Visible = True
        Call DocTriDo()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        Me.ProgressBar1.Value = 5
        ' Sizes the working arrays from the counts DocTriDo just produced: unknowns nxd,
        ' measurements ndo. R holds a triangle of nxd(nxd+1)/2 entries plus nxd more.
        ReDim a(nxd), R(CInt(nxd * (nxd + 1) / 2 + nxd)), P(ndo), V(ndo), X(nxd), ir(CInt(nxd * (nxd + 1) / 2))
        ' ir(i) = i(i+1)/2 gives the triangular numbers 0, 1, 3, 6, ..., the count of entries in
        ' all rows before row i of a lower triangle stored row by row.
        For Me.i = 0 To nxd
            ir(Me.i) = CInt(Me.i * (Me.i + 1) / 2)
        Next i
        ' Without a key or serial, a network with more than 20 unknowns stops here and offers the
        ' registration dialog instead.
        If (Not FindKey() And Not FindSerial()) And nxd > 20 Then
            ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbCrLf & "Số lượng điểm không quá 10 điểm." & vbCrLf & vbCrLf & "Xin vui lòng cắm khoá cứng hoặc" & vbCrLf & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo") : If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then frmDangky.ShowDialog()
            Exit Sub
        End If
        Call TinhDoCaoGanDung()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        Me.ProgressBar1.Value = 10
        Call TinhToanMaTran()
        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        Call VietKetQuaRaTep()
        ' The Word-style report is written in Vietnamese or English depending on optVi, after the
        ' plain result file.
        If optVi.Checked Then
            Call VietKetQuaRaTepWordUNi()
        Else
            Call VietKetQuaRaTepWordEN()
        End If

        If Coloi = True Then ProgressBar1.Visible = False : Exit Sub
        Me.ProgressBar1.Value = 100
        Me.ProgressBar1.Visible = False
        frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
        frmFormatFile.ShowDialog()
        ' FormatFile is read after the format dialog closes; Text loads KQBSDCPT.kq as plain text
        ' and any other value loads KQBSDCPT.doc as rich text.
        If FormatFile = "Text" Then
            sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSDCPT.kq"
            frmDocument.rtfText.LoadFile(sFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
        Else
            sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSDCPT.doc"
            frmDocument.rtfText.LoadFile(sFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
        End If
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Me.WindowState = FormWindowState.Minimized
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            ' Opens the .doc with whatever program the system associates with that extension.
            Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSDCPT.doc")
        End If
    End Sub
    Sub Command2_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub
    Private Sub optBStheotram_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optBStheotram.CheckedChanged
        ' The same option decides whether the weights in column 3 are station counts or lengths in
        ' km, which also sets the label the route check prints for their sum.
        If optBStheotram.Checked = True Then Me.labL.Visible = False : Me.labn.Visible = True : Me.Bang2.Columns(3).HeaderCell.Value = "n(trạm)" Else Me.labL.Visible = True : Me.labn.Visible = False : Me.Bang2.Columns(3).HeaderCell.Value = " S (km)"
    End Sub
    Private Sub txtmo_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txtmo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Dim S As String
        ' Blocks the listed punctuation and Latin letters; digits, the decimal point, signs and
        ' control keys such as backspace pass through.
        S = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, S, Chr(KeyAscii)) > 0 Then KeyAscii = 0 : MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Exclamation, "Thông báo")
        eventArgs.KeyChar = Chr(KeyAscii)
        ' Setting the key to 0 and Handled to True makes the text box drop the rejected keystroke.
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txttenluoi_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txttenluoi.TextChanged
        ' Only warns; the name is not shortened.
        If Len(txttenluoi.Text) > 64 Then MsgBox("Tên lưới quá dài")
    End Sub
    Private Sub optminimet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optminimet.CheckedChanged
        ' Changing units also swaps the precision list and maps the current choice to the same
        ' resolution, for example 0.0000 m matches 0.0 mm because 0.1 mm = 0.0001 m.
        If optmet.Checked = True Then
            Me.Bang2.Columns.Item(2).HeaderCell.Value = "hij (m)"
            Me.cboDCX.Items.Clear()
            Me.cboDCX.Items.Add("0.000")
            Me.cboDCX.Items.Add("0.0000")
            Me.cboDCX.Items.Add("0.00000")
            Select Case Me.cboDCX.Text
                Case "0" : Me.cboDCX.Text = "0.000"
                Case "0.0" : Me.cboDCX.Text = "0.0000"
                Case "0.00" : Me.cboDCX.Text = "0.00000"
            End Select
        Else
            Me.Bang2.Columns.Item(2).HeaderCell.Value = "hij(mm)"
            Me.cboDCX.Items.Clear()
            Me.cboDCX.Items.Add("0")
            Me.cboDCX.Items.Add("0.0")
            Me.cboDCX.Items.Add("0.00")
            Select Case Me.cboDCX.Text
                Case "0.000" : Me.cboDCX.Text = "0"
                Case "0.0000" : Me.cboDCX.Text = "0.0"
                Case "0.00000" : Me.cboDCX.Text = "0.00"
            End Select
        End If
    End Sub
    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        ' Tab index 2 holds the route grid. Each visit reloads the points and resizes Bang3 to nd
        ' + 3 rows, so one route can list every point with rows to spare.
        If Me.SSTab1.SelectedIndex = 2 Then
            Me.lstTendiem.Items.Clear()
            Call Soluong() : Call DocTriDo()
            For Me.i = 0 To nd - 1
                Me.lstTendiem.Items.Add(diem(Me.i).ten)
            Next i
            If nd > 0 Then Me.Bang3.RowCount = (nd + 3)
            For Me.i = 0 To Me.Bang3.RowCount - 1
                Me.Bang3.Rows(Me.i).HeaderCell.Value = CStr(i + 1)
            Next i
            For Me.i = 0 To Me.Bang3.ColumnCount - 1
                Bang3.Columns(Me.i).HeaderText = "Tuyến " & CStr(i + 1)
            Next
        End If
    End Sub
    Private Sub lstTendiem_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles lstTendiem.KeyPress
        On Error Resume Next
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Enter puts the selected point name in the first empty cell of the current route column,
        ' moves the current cell there and advances the list selection, so names can be entered
        ' one after another.
        If KeyAscii = 13 Then
            For Me.i = 0 To Me.Bang3.RowCount - 1
                If Me.Bang3.Rows(Me.i).Cells(Me.Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                    Me.Bang3.Rows(Me.i).Cells(Me.Bang3.CurrentCell.ColumnIndex).Value = Me.lstTendiem.SelectedItem.ToString
                    Me.Bang3.CurrentCell = Me.Bang3.Rows(Me.i).Cells(Me.Bang3.CurrentCell.ColumnIndex)
                    Exit For
                End If
            Next
            ' Any error from moving past the last item is skipped by On Error Resume Next.
            If Me.lstTendiem.SelectedIndex < Me.lstTendiem.Items.Count Then Me.lstTendiem.SetSelected(Me.lstTendiem.SelectedIndex + 1, True)
        End If
    End Sub
    Private Sub lstTendiem_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTendiem.MouseDoubleClick
        On Error Resume Next
        ' Double-click fills the first empty cell of the current column like Enter does, but
        ' leaves the list selection where it is.
        For Me.i = 0 To Me.Bang3.RowCount - 1
            If Me.Bang3.Rows(Me.i).Cells(Me.Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                Me.Bang3.Rows(Me.i).Cells(Me.Bang3.CurrentCell.ColumnIndex).Value = Me.lstTendiem.SelectedItem.ToString
                Me.Bang3.CurrentCell = Me.Bang3.Rows(Me.i).Cells(Me.Bang3.CurrentCell.ColumnIndex)
                Exit For
            End If
        Next
    End Sub
    Private Sub Bang3_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang3.CellValueChanged
        ' Filling a cell in the last column adds a new column, so there is always an empty column
        ' for the next route.
        If e.ColumnIndex = Bang3.ColumnCount - 1 Then Bang3.ColumnCount = Bang3.ColumnCount + 1 'thêm Cột
    End Sub

    Private Sub Bang3_ColumnAdded(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles Bang3.ColumnAdded
        ' Sorting would reorder a route's points, which must stay in walking order for the route
        ' check.
        Bang3.Columns(e.Column.Index).SortMode = DataGridViewColumnSortMode.NotSortable   'bo sap xep
    End Sub
End Class
