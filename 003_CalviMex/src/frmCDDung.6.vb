' Handlers for a form that edits a network of points (Bang1), measurements (Bang2) and routes
' (Bang3, one route per column of point names), saves and loads them as a text file, and runs two
' computations. The route check and the main run both call DocTriDo first, then read the shared
' globals diem, trido, nd and ndo. The main run calls a chain of procedures that communicate
' through the global Coloi flag, checked after each stage. Both then write report files and offer
' to open them in frmDocument, minimizing this form.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmCDDung
    Inherits System.Windows.Forms.Form

    Private Sub cmdKiemtra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKiemtra.Click
        ' Under Resume Next a failing statement is skipped and the loop carries on, so one bad
        ' cell does not stop the report.
        On Error Resume Next
        Dim dt1, dt As Double
        Dim vtds, vtdt, vt, dthh As Integer
        Dim ds As String
        Dim tuyen As String
        Dim SL As Integer
        Dim ngay, thang As String
        Dim sn As Double, dauvao As String
        ngay = ""
        thang = ""
        DocTriDo()
        ' File number 2 is created or truncated in the current working directory, and the viewer
        ' below reopens it by the same relative name.
        FileOpen(2, "KQKTT.KT", OpenMode.Output)
        PrintLine(2, "                    KÕt Qu¶ KiÓm Tra TuyÕn ")
        ' Centres the network name on a 62-column line: a 10-character name gives 31 - 5 = 26
        ' spaces. Math.Max stops the count going negative for names of 64 or more characters.
        PrintLine(2, Space(Math.Max(0.0, 31 - (Fix(Len(txttenluoi.Text) / 2)))) & txttenluoi.Text)
        dthh = 0
        ' Only leading columns whose first three rows are all filled count as routes, so a route
        ' needs at least three points and any column after the first gap is ignored.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                dthh = dthh + 1
            Else : Exit For
            End If
        Next
        For i = 0 To dthh - 1
            k = 0
            dt1 = 0
            dt = 0
            dauvao = ""
            sn = 0
            ' k counts the filled cells from the top of column i down to the first empty one, so
            ' the route's last point sits in row k - 1.
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    k = k + 1
                Else : Exit For
                End If
            Next j
            tuyen = CStr(Bang3.Rows(0).Cells(i).Value)
            ds = CStr(Bang3.Rows(k - 1).Cells(i).Value)
            dauvao = Trim(tuyen)
            ' -1 marks "not found". Names are matched exactly and the first match in diem wins.
            vtdt = -1 : SL = -1
            For vtds = 0 To nd - 1
                If tuyen = diem(vtds).Ten Then
                    vtdt = vtds
                    Exit For
                End If
            Next
            For vt = 0 To nd - 1
                If ds = diem(vt).Ten Then
                    SL = vt
                    Exit For
                End If
            Next
            ' A route whose first or last name is not in diem gets a one-line note in the report
            ' and no figures.
            If vtdt < 0 Or SL < 0 Then
                PrintLine(2, "     TuyÕn " & i + 1 & ": kh«ng t×m thÊy ®iÓm ®Çu hoÆc ®iÓm cuèi" & vbNewLine)
                Continue For
            End If

            ' Known difference between the end points, which the summed measurements are compared
            ' against below.
            dt1 = diem(SL).H - diem(vtdt).H
            ' Walks consecutive pairs along the route: vtdt indexes the previous point and SL the
            ' current one.
            For j = 1 To k - 1
                ds = CStr(Bang3.Rows(j).Cells(i).Value)
                dauvao = dauvao & ", " & Trim(ds)
                For vt = 0 To nd - 1
                    If ds = diem(vt).Ten Then
                        SL = vt
                        Exit For
                    End If
                Next
                For vt = 0 To ndo - 1
                    ' Every measurement joining the pair counts, in either direction. One recorded
                    ' from previous to current adds hi, one recorded the other way subtracts it,
                    ' and sn is added in both cases. For route A, B with a single measurement B→A
                    ' of hi = 0.8, dt becomes -0.8.
                    If trido(vt).ds = diem(vtdt).Ten And trido(vt).dt = diem(SL).Ten Or trido(vt).ds = diem(SL).Ten And trido(vt).dt = diem(vtdt).Ten Then
                        If trido(vt).ds = diem(vtdt).Ten And trido(vt).dt = diem(SL).Ten Then
                            dt = dt + trido(vt).hi
                            sn = sn + trido(vt).sn
                        End If
                        If trido(vt).ds = diem(SL).Ten And trido(vt).dt = diem(vtdt).Ten Then
                            dt = dt - trido(vt).hi
                            sn = sn + trido(vt).sn
                        End If
                    End If
                Next vt
                tuyen = ds
                ' The current point becomes the start of the next pair.
                vtdt = SL
            Next j
            PrintLine(2, "     TuyÕn " & i + 1 & ": " & dauvao)
            PrintLine(2, "             - Sè ®o¹n ®o N = " & k - 1)
            PrintLine(2, "             - ChiÒu dai tuyÕn [S] = " & VB6.Format(sn, "0.000") & " (km)")
            ' (dt - dt1) is scaled by 1000. For example, dt = 1.2345 and dt1 = 1.2300 print as
            ' 4.5.
            PrintLine(2, "             - Sai sè khÐp Wh = " & VB6.Format((dt - dt1) * 1000, "0.0") & " (mm)")
            ' The allowed value is Val(txtmo) times the square root of the summed sn. Input 20
            ' with sn = 4 gives 40.0, and a non-numeric box gives 0.
            PrintLine(2, "             - Sai sè khÐp cho phÐp Wh(gh) = " & VB6.Format(Val(txtmo.Text) * Math.Sqrt(sn), "0.0") & " (mm)" & vbNewLine)
        Next
        ' Str puts a leading space before a positive number, so day 5 becomes " 5" (length 2) and
        ' gets a "0" prefix, while day 15 becomes " 15" (length 3) and gets none.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then ngay = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then ngay = ""
        If Len(Str(Month(Today))) = 2 Then thang = "0"
        If Len(Str(Month(Today))) = 3 Then thang = ""
        PrintLine(2, "         ==================================================" & vbNewLine)
        PrintLine(2, "                               Ngµy " & ngay & DateAndTime.Day(Today) & " Th¸ng " & thang & Month(Today) & " N¨m " & Year(Today) & vbNewLine)
        PrintLine(2, "        Ng­êi  thùc  hiÖn   ®o :........................" & vbNewLine)
        PrintLine(2, "        Ng­êi tÝnh to¸n ghi sæ :........................" & vbNewLine)
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbNewLine)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        ' The file must be closed before LoadFile below reads it back.
        FileClose(2)
        If MsgBox("Đã kiểm tra tuyến. Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
            sFile = "KQKTT.kt"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
        Else : Exit Sub
        End If
    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        ' Coloi is reset here because the called procedures only set it. Each stage is followed by
        ' a check that hides the progress bar and stops.
        Coloi = False
        ProgressBar1.Visible = True
        DocTriDo()
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ProgressBar1.Value = 10

        ' Arrays are sized from nd and ndo, so this must follow DocTriDo.
        ReDim a(nd) 'định nghĩa a(nd)
        ' Room for a packed symmetric nd×nd triangle plus nd more entries. For nd = 4 the upper
        ' bound is 10 + 4 = 14.
        ReDim R(nd * (nd + 1) / 2.0# + nd) 'mảng đối xứng, kích thước tối đa
        ReDim P(ndo) 'số phương trình tối đa
        ReDim V(ndo) 'số phương trình tối đa
        ReDim X(nd) 'ẩn số tối đa
        ReDim C(nd)

        Dim H0(nd) As Double

        ReDim ir(nd * (nd + 1) / 2.0#)
        For i = 0 To nd
            ' ir(i) is where row i starts in the packed triangle: 0, 1, 3, 6 for i = 0 to 3.
            ir(i) = CInt(i * (i + 1) / 2.0#)
        Next i

        ' The run is refused only when FindKey and FindSerial both return False and nd is above
        ' 20, so exactly 20 points still proceed.
        If Not FindKey() And Not FindSerial() And nd > 20 Then
            ' Code cho khách dùng thử.
            ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbNewLine & "Số lượng điểm không quá 20 điểm." & vbNewLine & vbNewLine & _
                    "Xin vui lòng cắm khoá cứng hoặc" & vbNewLine & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                ' Hiện form đăng ký 
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If

        ' Val yields 0 for non-numeric text, so an empty box sets mt to 0.
        mt = Val(txtmt.Text)

        TinhDoCaoGanDung()
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ProgressBar1.Value = 20

        TinhToanMaTran()
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ' The text report is the KQQTLun.kq that the "Text" choice below loads.
        VietKetQuaRaTep()
        ' Coloi is checked only after both writers, so the second writer still runs when the first
        ' has set the flag.
        VietKetQuaRaTepWordUNi()
        If Coloi Then
            ProgressBar1.Visible = False
            Exit Sub
        End If

        ProgressBar1.Value = 100
        ProgressBar1.Visible = False

        If MsgBox("Đã đánh giá xong: Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
            frmFormatFile.ShowDialog()
            ' FormatFile is read after the modal dialog closes. Any value other than "Text" opens
            ' the Word-format file.
            If FormatFile = "Text" Then
                sFile = "KQQTLun.kq"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText) 'mở trên text
            Else
                ' The Word-format result is read from My Documents\CalviMex, while the text result
                ' comes from the current working directory.
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\KQQTLun.doc"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText) 'mở trên rich text
            End If
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
            If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                ' Starting a document path opens it with the application associated with its
                ' extension.
                System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\KQQTLun.doc")
            End If
        End If


    End Sub

    Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click ' Huỷ
        'Tắt hộp thoại
        Me.Dispose()
    End Sub

    Sub mnudocsolieututep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudocsolieututep.Click
        ' Any read error jumps to the handler, which closes file 1 and reports a format problem.
        On Error GoTo Err_Renamed
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
            ' The file header is the network name on a line of its own, as the saving handler
            ' writes it (commas included), then the number of known points and the number of
            ' measurements, which the saving handler writes on one line.
            dong = LineInput(1)
            txttenluoi.Text = dong
            ' Input reads one delimited value at a time, so both counts may sit on one line.
            Input(1, ng)
            Input(1, ndo)
            ' Each table gets one row more than its item count. A zero count leaves the table's
            ' row count unchanged.
            If ng > 0 Then Bang1.RowCount = ng + 1
            If ndo > 0 Then Bang2.RowCount = ndo + 1
            For i = 1 To ng
                dong = LineInput(1)
                ' TachXau splits the line into MangXau, which is then read by index.
                TachXau(dong)
                Bang1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang1.Rows(i - 1).Cells(0).Value = MangXau(0)
                Bang1.Rows(i - 1).Cells(1).Value = MangXau(1)
            Next
            For i = 1 To ndo
                dong = LineInput(1)
                TachXau(dong)
                Bang2.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang2.Rows(i - 1).Cells(0).Value = MangXau(0)
                Bang2.Rows(i - 1).Cells(1).Value = MangXau(1)
                Bang2.Rows(i - 1).Cells(2).Value = MangXau(2)
                Bang2.Rows(i - 1).Cells(3).Value = MangXau(3)
            Next
            i = 0
            ' Remaining lines are routes, one per Bang3 column, read until end of file or the
            ' first empty line. A line with 5 names (UBound 4) grows a table with fewer than 5
            ' rows to 6, and columns only grow.
            Do While Not EOF(1)
                dong = LineInput(1)
                If dong = "" Then Exit Do
                TachXau(dong)
                i = i + 1
                If Bang3.ColumnCount <= i Then Bang3.ColumnCount = i + 1
                If Bang3.RowCount < UBound(MangXau) + 1 Then Bang3.RowCount = UBound(MangXau) + 2
                For j = 0 To UBound(MangXau)
                    Bang3.Columns(i - 1).HeaderText = "Tuyến " & i
                    Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
                Next j
            Loop
            FileClose(1)
        End If
        Exit Sub
Err_Renamed:
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    ''' <summary>
    ''' Writes the same layout the loader reads: name line, counts line, ng point lines, ndo
    ''' measurement lines, then route lines.
    ''' </summary>
    Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error Resume Next
        Dim tenluoi, tuyen As String

        ' Khởi đầu hàm chức năng: Mở hộp thoại lưu
        With DlgCommonDialogSave

            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        ' Soluong runs before ng and ndo are used as counts below.
        Call Soluong()

        ' Under Resume Next, clearing Err is what lets a failed FileOpen be detected on the next
        ' line.
        Err.Clear()
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        tenluoi = txttenluoi.Text
        PrintLine(1, tenluoi)

        PrintLine(1, ng & " " & ndo)

        'In các điểm, mỗi dòng một điểm gồm 2 thông số
        For i = 1 To ng

            ' Both values go out as separate PrintLine items on one line, which the loader splits
            ' back with TachXau.
            PrintLine(1, Bang1.Rows(i - 1).Cells(0).Value.ToString(), Bang1.Rows(i - 1).Cells(1).Value.ToString())

        Next i

        'In các trị đo, mỗi dòng một trị đo gồm 4 thông số
        For i = 1 To ndo

            ' Measurements are written one per line with four fields, in the order the loader
            ' reads them back. Soluong does not look at the fourth cell, so an empty one is
            ' written as 0, which the check reads as it reads the empty cell.
            PrintLine(1, Bang2.Rows(i - 1).Cells(0).Value.ToString(), Bang2.Rows(i - 1).Cells(1).Value, Bang2.Rows(i - 1).Cells(2).Value.ToString(), IIf(CoGiatri(Bang2.Rows(i - 1).Cells(3).Value), Bang2.Rows(i - 1).Cells(3).Value, "0"))

        Next i

        'In các tuyến
        m = 0
        For i = 0 To Bang3.ColumnCount - 1
            ' Same route rule as the check: stop at the first column lacking any of its first
            ' three names.
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else : Exit For
            End If
        Next

        For i = 0 To m - 1
            k = 0
            tuyen = ""
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    ' Each name is trimmed and prefixed with a space, so column A, B, C is written
                    ' as " A B C".
                    tuyen = tuyen & " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString())
                Else
                    Exit For
                End If
            Next j
            PrintLine(1, tuyen)
        Next i

        FileClose(1)

    End Sub

    Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim help As String
        help = My.Application.Info.DirectoryPath + "\help.chm"
        ' The help file is taken from the application's own folder, not the working directory, and
        ' opened through hh.exe.
        Process.Start("hh.exe", help)
    End Sub

    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        ' Resume Next lets the later clears run even if an earlier one fails.
        On Error Resume Next
        txttenluoi.Text = ""
        Bang1.Clear()
        Bang2.Clear()
        Bang3.Clear()
        lstTendiem.Items.Clear()
    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub

    Private Sub optBStheotuyen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBStheotuyen.CheckedChanged
        ' Although this handles optBStheotuyen, it reads optBStheotram to pick which label shows
        ' and the header of the fourth measurement column.
        If optBStheotram.Checked Then
            labL.Visible = False
            labn.Visible = True
            Bang2.Columns(3).HeaderCell.Value = "n(trạm)"
        Else
            labL.Visible = True
            labn.Visible = False
            Bang2.Columns(3).HeaderCell.Value = " S (km)"
        End If
    End Sub

    Private Sub txtmo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim strKyTu As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        ' Listed punctuation and Latin letters are swallowed with a warning. Digits, '.', '-', '+'
        ' and control keys such as Backspace pass through. For example, 'a' is blocked and '5'
        ' passes.
        If InStr(1, strKyTu, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        ' Writing back Chr(0) and setting Handled keeps the blocked character out of the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' Runs on every change, so each keystroke past 64 characters shows the message again. The
        ' text itself is not shortened.
        If Len(txttenluoi.Text) > 64 Then
            MsgBox("Tên lưới quá dài")
        End If
    End Sub
End Class
