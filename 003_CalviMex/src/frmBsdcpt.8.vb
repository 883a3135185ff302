' Event handlers for a form that checks and adjusts a network of measured height differences
' between named points. The grids hold the network name, the points (Bang1), the measurements
' (Bang2) and the routes (Bang3, one route per column with point names down the rows). OpenFileDC
' fills all three grids from a data file. DocTriDo and the adjustment routines read the grids into
' the shared arrays diem, trido, nd, ndo and nxd. cmdKiemtra_Click writes an RTF report of route
' closures, and Command1_Click runs the full calculation, stopping when any step sets the shared
' flag Coloi.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
#Disable Warning BC42016 ' Chuyển đổi ngầm ẩn từ "Double" thành "Single".
Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks each route in Bang3 against the known heights of its end points. It sums the measured
    ''' height differences along the route and writes the closure error and its allowed limit to
    ''' KQKTT.KT under Documents\CalviMex as RTF.
    ''' </summary>
    Private Sub cmdKiemtra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKiemtra.Click
        ' With On Error Resume Next, any failing statement is skipped and the routine goes on with
        ' the next one. Only a report that cannot be opened (held open in another program) stops
        ' the check with the error.
        On Error Resume Next

        Dim z2 As Double, HAB As Double
        Dim nd1 As Integer, nd2 As Integer, ntuyen As Integer, idiem As Integer, itd As Integer, chuoi, chuoi1, chuoituyen As String
        Dim nsone As Double, Tn As String = ""
        Dim Tv As String = ""
        Call DocTriDo()

        Err.Clear()
        ' File number 2 is opened for output, which replaces any earlier report, and stays open
        ' until FileClose at the end of the routine.
        FileOpen(2, System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\CalviMex\KQKTT.KT", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, Me.Text) : Exit Sub
        ' The opening RTF group sets the font table, page size, margins and a centred page-number
        ' footer; the final "\par}}" line closes these groups.
        PrintLine(2, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(2, UnicodeToRTF("\par }{\b\f0\fs28" & "                KẾT QUẢ KIỂM TRA TUYẾN"))
        ' Centres the network name on about 62 characters. For example, a 20-character name gets
        ' 31 - 10 = 21 leading spaces, and a name longer than 62 characters gets none because of
        ' the Math.Max clamp.
        PrintLine(2, UnicodeToRTF("\par " & Space(Math.Max(0.0, 31 - Fix(Len(txttenluoi.Text) / 2))) & txttenluoi.Text))
        PrintLine(2, UnicodeToRTF("\par }{\f0\fs28 "))
        ntuyen = 0
        ' Routes are counted from the left while rows 0–2 of a column are all filled. The first
        ' incomplete column ends the count, so later columns are ignored even if they are filled.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                ntuyen = ntuyen + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To ntuyen - 1
            k = 0 : HAB = 0 : z2 = 0 ' So doan:bien dem tuyen:chenh cao A B
            chuoituyen = ""
            nsone = 0
            ' k becomes the number of filled cells from the top of the column down to the first
            ' empty one; a gap ends the route there.
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value = Nothing Then
                    Exit For
                End If
                k = k + 1
            Next j
            chuoi1 = Bang3.Rows(0).Cells(i).Value
            chuoi = Bang3.Rows(k - 1).Cells(i).Value
            chuoituyen = Trim(chuoi1)
            nd1 = -1 : nd2 = -1
            ' nd1 and nd2 are set to the diem indices of the first and last points, matched by
            ' exact name; they stay -1 when a name is not found.
            For idiem = 0 To nd - 1 'tim toa do
                If chuoi1 = diem(idiem).ten Then nd1 = idiem : Exit For
            Next idiem
            For idiem = 0 To nd - 1   'tim toa do
                If chuoi = diem(idiem).ten Then nd2 = idiem : Exit For
            Next idiem
            If nd1 < 0 Or nd2 < 0 Then
                PrintLine(2, UnicodeToRTF("\par     Tuyến " & CStr(i + 1) & ": không tìm thấy điểm đầu hoặc điểm cuối" & vbCrLf))
                Continue For
            End If
            ' HAB is the known height difference from the first to the last point, from the
            ' heights in diem.
            HAB = diem(nd2).H - diem(nd1).H
            ' Walks each consecutive pair of points, with nd1 as the previous point and nd2 as the
            ' current one. Every measurement linking the pair adds its hi when recorded in route
            ' direction and subtracts it when recorded in reverse. Its sn is added in both cases,
            ' so duplicate measurements all accumulate.
            For j = 1 To k - 1
                chuoi = CStr(Bang3.Rows(j).Cells(i).Value)
                chuoituyen = chuoituyen & ", " & Trim(chuoi)
                For idiem = 0 To nd - 1 'tim toa do
                    If chuoi = diem(idiem).ten Then nd2 = idiem : Exit For
                Next idiem
                For itd = 0 To ndo - 1
                    If trido(itd).ds = diem(nd1).ten And trido(itd).dt = diem(nd2).ten Or trido(itd).ds = diem(nd2).ten And trido(itd).dt = diem(nd1).ten Then
                        If trido(itd).ds = diem(nd1).ten And trido(itd).dt = diem(nd2).ten Then
                            z2 = z2 + trido(itd).hi
                            nsone = nsone + trido(itd).sn
                        End If
                        If trido(itd).ds = diem(nd2).ten And trido(itd).dt = diem(nd1).ten Then
                            z2 = z2 - trido(itd).hi
                            nsone = nsone + trido(itd).sn

                        End If
                    End If
                Next itd
                ' The current point becomes the start of the next pair.
                chuoi1 = chuoi
                nd1 = nd2
            Next j
            PrintLine(2, UnicodeToRTF("\par     Tuyến " & CStr(i + 1) & ": " & chuoituyen))
            PrintLine(2, UnicodeToRTF("\par             - Số đoạn đo N = " & CStr(k - 1)))
            ' nsone is printed as stations or as kilometres depending on optBStheotram, the same
            ' switch that relabels Bang2 column 3.
            If optBStheotram.Checked = True Then
                PrintLine(2, UnicodeToRTF("\par             - Tổng số trạm máy [n] = " & Format(nsone, "0.000") & " (trạm)"))
            Else
                PrintLine(2, UnicodeToRTF("\par             - Chiều dài tuyến [S] = " & Format(nsone, "0.000") & " (km)"))
            End If
            ' The misclosure is converted from metres to millimetres. For example, z2 = 1.2345 and
            ' HAB = 1.2300 give Wh = 4.5 mm.
            PrintLine(2, UnicodeToRTF("\par             - Sai số khép Wh = " & Format((z2 - HAB) * 1000, "0.0") & " (mm)"))
            ' The allowed misclosure is txtmo times the square root of nsone. For example, txtmo =
            ' 20 and nsone = 4 give 40.0 mm.
            PrintLine(2, UnicodeToRTF("\par             - Sai số khép cho phép Wh(gh) = " & Format(Val(txtmo.Text) * Math.Sqrt(nsone), "0.0") & " (mm)" & vbCrLf))

        Next i
        ' Tn and Tv add a leading zero so that single-digit days and months print as two digits,
        ' e.g. 05.
        If Today.Day < 10 Then                            '**********ngay
            Tn = "0"
        End If
        If Len(Today.Day) = 3 Then
            Tn = ""
        End If
        If Today.Month < 10 Then                         '****************thang
            Tv = "0"
        End If
        If Len(Today.Month) = 3 Then
            Tv = ""
        End If

        ' This separator line has no \par, so in the RTF it runs on from the preceding paragraph.
        PrintLine(2, "         ==================================================" & vbCrLf)
        PrintLine(2, UnicodeToRTF("\par                               Ngày " & Tn & Today.Day & " tháng " & Tv & Month(Today) & " năm " & Year(Today) & vbCrLf))
        PrintLine(2, UnicodeToRTF("\par        Ng" & ChrW(173) & "ười  thực  hiện đo :........................" & vbCrLf))
        PrintLine(2, UnicodeToRTF("\par        Ng" & ChrW(173) & "ười tính toán ghi sổ :........................" & vbCrLf))
        PrintLine(2, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm DSurvey " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf))
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        PrintLine(2, "\par}}")
        FileClose(2)
        'Mo File van ban da tao
        If MsgBox("Đã kiểm tra tuyến. Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
            sFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\CalviMex\KQKTT.KT"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & "Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Runs the whole adjustment. The steps are reading the measurements, sizing the arrays, a
    ''' licence check, approximate heights, the matrix solution and writing the result files. After
    ''' the key steps it checks Coloi, and when the flag is set it hides the progress bar and stops.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next

        Coloi = False
        ProgressBar1.Visible = True
        Call DocTriDo()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Value = 5
        ' The arrays are sized from nxd and ndo. R holds a triangle of nxd*(nxd+1)/2 entries plus
        ' nxd more; for example, nxd = 4 gives 10 + 4 = 14.
        ReDim a(nxd), R(nxd * (nxd + 1) / 2 + nxd), P(ndo), V(ndo), X(nxd)
        ReDim ir(nxd * (nxd + 1) / 2)
        For i = 0 To nxd
            ' ir(i) is the triangular number i*(i+1)/2, e.g. ir(3) = 6. Since i*(i+1) is always
            ' even, the division is exact.
            ir(i) = i * (i + 1) / 2
        Next i
        ' And evaluates both FindKey and FindSerial every time. The run is blocked only when both
        ' fail and nxd exceeds 20.
        If FindKey() = False And FindSerial() = False And nxd > 20 Then
            Me.ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbCrLf & "Số lượng điểm không quá 10 điểm." & vbCrLf & vbCrLf & "Xin vui lòng cắm khoá cứng hoặc" & vbCrLf & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If

        Call TinhDoCaoGanDung()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Value = 10
        Call TinhToanMaTran()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ' The plain-text result is written first, then the Word-style file in the language chosen
        ' by optVi. Coloi is tested only after both writers have run.
        Call VietKetQuaRaTep()
        If optVi.Checked = True Then
            Call VietKetQuaRaTepWordUNi()
        Else
            Call VietKetQuaRaTepWordEN()
        End If
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False

        frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
        ' frmFormatFile sets FormatFile. "Text" opens KQBSDCPT.kq as plain text, and anything else
        ' opens KQBSDCPT.doc as RTF.
        frmFormatFile.ShowDialog()
        If FormatFile = "Text" Then
            sFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\CalviMex\KQBSDCPT.kq"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
        Else
            sFile = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\CalviMex\KQBSDCPT.doc"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        End If
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - " & "Đang mở tệp " & sFile
        Me.WindowState = FormWindowState.Minimized
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            ' Process.Start opens the .doc file with whatever program Windows associates with that
            ' extension.
            Process.Start(System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\CalviMex\KQBSDCPT.doc")
        End If
    End Sub
    Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        ' Disposing the form closes it.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Switches the weight unit between station count and kilometres, swapping the visible label
    ''' and the Bang2 column 3 header. cmdKiemtra_Click reads the same option to word its output.
    ''' </summary>
    Private Sub optBStheotram_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBStheotram.CheckedChanged
        If Me.optBStheotram.Checked = True Then
            Me.labL.Visible = False
            Me.labn.Visible = True
            Bang2.Columns(3).HeaderCell.Value = "n(trạm)"
        Else
            Me.labL.Visible = True
            Me.labn.Visible = False
            Bang2.Columns(3).HeaderCell.Value = " S (km)"
        End If
    End Sub
    Private Sub txtmo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmo.KeyPress
        'Cau lenh kiem tra ky tu nhap vao
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim str As String
        ' Only the characters listed here are rejected. Digits, '.', '-', '+', space and control
        ' keys such as Backspace still pass through.
        str = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        Dim c As Boolean = InStr(1, str, Chr(KeyAscii)) > 0
        If c = True Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Exclamation, "Thông báo")
        End If
        ' A rejected key becomes Chr(0) and is marked Handled, so it never reaches the text box.
        eventArgs.KeyChar = Chr(KeyAscii)
        c = (KeyAscii = 0)
        If c Then eventArgs.Handled = True
    End Sub

    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' Names longer than 64 characters only raise a warning; the text is kept.
        If Len(txttenluoi.Text) > 64 Then MsgBox("Tên lưới quá dài")
    End Sub
    Private Sub optminimet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optminimet.CheckedChanged
        ' The branch follows optmet, not the sender. The format options are swapped so that the
        ' precision is kept across units: "0.0" mm (0.1 mm) maps to "0.0000" m, and back again.
        Select Case optmet.Checked
            Case True
                Bang2.Columns(2).HeaderCell.Value = "hij (m)"
                cboDCX.Items.Clear()
                cboDCX.Items.Add("0.000")
                cboDCX.Items.Add("0.0000")
                cboDCX.Items.Add("0.00000")
                Select Case Me.cboDCX.Text
                    Case "0"
                        cboDCX.Text = "0.000"
                    Case "0.0"
                        cboDCX.Text = "0.0000"
                    Case "0.00"
                        cboDCX.Text = "0.00000"
                End Select
            Case False
                Bang2.Columns(2).HeaderCell.Value = "hij(mm)"
                cboDCX.Items.Clear()
                cboDCX.Items.Add("0")
                cboDCX.Items.Add("0.0")
                cboDCX.Items.Add("0.00")
                Select Case Me.cboDCX.Text
                    Case "0.000"
                        cboDCX.Text = "0"
                    Case "0.0000"
                        cboDCX.Text = "0.0"
                    Case "0.00000"
                        cboDCX.Text = "0.00"
                End Select
        End Select
    End Sub

    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        ' On tab 2, the point names are reloaded into the list. Bang3 is given nd + 3 rows so that
        ' a route can list every point with spare rows, and the rows and columns are renumbered.
        If SSTab1.SelectedIndex = 2 Then
            Me.lstTendiem.Items.Clear()
            Call Soluong()
            Call DocTriDo()
            For i = 0 To nd - 1
                lstTendiem.Items.Add(diem(i).ten)
            Next i
            If nd > 0 Then
                Bang3.RowCount = nd + 3
            End If
            For i = 0 To Bang3.RowCount - 1
                Bang3.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next i
            For i = 0 To Bang3.ColumnCount - 1
                Bang3.Columns(i).HeaderText = "Tuyến " & CStr(i + 1)
            Next i
        End If
    End Sub

    Private Sub lstTendiem_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstTendiem.KeyPress
        On Error Resume Next
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Enter puts the selected name into the first empty cell of the current Bang3 column,
        ' moves the current cell there and selects the next name. On Error Resume Next skips this
        ' when there is no selection or current cell.
        If KeyAscii = 13 Then
            For i = 0 To Bang3.RowCount - 1
                If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                    Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                    Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                    Exit For

                End If
            Next i
            If lstTendiem.SelectedIndex < lstTendiem.Items.Count - 1 Then
                lstTendiem.SetSelected(lstTendiem.SelectedIndex + 1, True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same placement as Enter, but the selection does not advance.
    ''' </summary>
    Private Sub lstTendiem_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTendiem.MouseDoubleClick
        On Error Resume Next
        For i = 0 To Bang3.RowCount - 1
            If Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = Nothing Then
                Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex).Value = lstTendiem.SelectedItem.ToString
                Bang3.CurrentCell = Bang3.Rows(i).Cells(Bang3.CurrentCell.ColumnIndex)
                Exit For
            End If
        Next i
    End Sub


    Private Sub Bang3_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang3.CellValueChanged
        ' Editing the last column adds a new one, so an empty column is always left on the right
        ' for the next route.
        If e.ColumnIndex = Bang3.ColumnCount - 1 Then
            Bang3.ColumnCount = Bang3.ColumnCount + 1
        End If
    End Sub

    Private Sub Bang3_ColumnAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Bang3.ColumnAdded
        ' Sorting is turned off so that a route's points stay in the order they were entered.
        Me.Bang3.Columns(e.Column.Index).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    ''' <summary>
    ''' The file is read in this order: the name line, the point and measurement counts, ng lines of
    ''' two fields for Bang1, ndo lines of four fields for Bang2, then one route per line until a
    ''' blank line or end of file. Any read error jumps to KhongMo.
    ''' </summary>
    Public Sub OpenFileDC(ByVal FileName As String)
        On Error GoTo KhongMo
        FileOpen(1, FileName, OpenMode.Input)
        ' The file enters the recent list before any content is read, so a file that then fails to
        ' parse is listed too.
        mruList.AddItem(FileName)

        ' The name is its whole first line, as tbSaveFile_Click writes it, commas included.
        dong = LineInput(1)
        Me.txttenluoi.Text = dong
        ' Input reads comma- or line-delimited values, so ng and ndo may sit on one line or on
        ' two.
        Input(1, ng)
        Input(1, ndo)
        If ng > 0 Then
            ' One extra row is left after the data rows.
            Bang1.RowCount = ng + 1
        End If
        If ndo > 0 Then
            Bang2.RowCount = ndo + 1
        End If

        For i = 1 To ng
            dong = LineInput(1)
            Call TachXau(dong)
            Bang1.Rows(i - 1).Cells(0).Value = MangXau(0)
            Bang1.Rows(i - 1).Cells(1).Value = MangXau(1)
        Next i

        For i = 1 To ndo
            dong = LineInput(1)
            Call TachXau(dong)
            Bang2.Rows(i - 1).Cells(0).Value = MangXau(0)
            Bang2.Rows(i - 1).Cells(1).Value = MangXau(1)
            Bang2.Rows(i - 1).Cells(2).Value = MangXau(2)
            Bang2.Rows(i - 1).Cells(3).Value = MangXau(3)
        Next i
        i = 0
        Do While EOF(1) = False
            dong = LineInput(1)
            If Trim(dong) = "" Then Exit Do
            Call TachXau(dong)
            i = i + 1
            If Bang3.ColumnCount <= i Then Bang3.ColumnCount = i + 1
            ' Bang3 grows to fit the longest route plus one spare row; columns grow one at a time
            ' as routes are read.
            If Bang3.RowCount < UBound(MangXau) + 2 Then Bang3.RowCount = UBound(MangXau) + 2
            Bang3.Columns(i - 1).HeaderText = "Tuyến " & i
            For j = 0 To UBound(MangXau)
                Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
            Next j
        Loop
        FileClose(1)
        Exit Sub
KhongMo:
        ' The file is closed on the error path as well, so file number 1 is free for the next
        ' open.
        FileClose(1)  'Đóng File
        MsgBox("Tệp số liệu nhập chưa đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
        Exit Sub
    End Sub

    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        ' Clears the name, the three grids and the point list; any statement that fails is
        ' skipped.
        On Error Resume Next
        Me.txttenluoi.Text = ""
        Me.Bang1.Clear()
        Me.Bang2.Clear()
        Me.Bang3.Clear()
        Me.lstTendiem.Items.Clear()
        Exit Sub
    End Sub

End Class
