' Loads and saves leveling network data between an .SL text file and three grids, checks each
' leveling route's misclosure into a text report, and runs the network adjustment. Bang1 holds
' points, Bang2 holds measurements and Bang3 holds one route per column. Both the route check and
' the adjustment start with DocTriDo, and the check then searches diem and trido through the
' counts nd and ndo. The loop counters i, j and k are not declared locally, so every handler here
' reuses and overwrites the same shared variables. The adjustment stages must run in a fixed
' order, and the run stops as soon as one of them sets Coloi.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports System.Math
Partial Friend Class frmBsdctd
    Inherits System.Windows.Forms.Form
    '-----08-2007---------------
    '-----------------------------'
    ' i,j,k dung trong vong lap.
    'nxd_So luong diem
    'nd_So luong tuyen do
    'ng_So luong diem co do cao
    'ndo_So luong tuyen
    ' Kich thuoc cac mang
    Private Sub cmdKiemtra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKiemtra.Click
        ' On Error Resume Next skips any failing statement, such as an empty cell or an unmatched
        ' name, and the report goes on without a message.
        On Error Resume Next
        Dim Kc, Kt As Double
        Dim lk, m, n As Integer
        Dim diemtt, diempt As Integer
        Dim tdau, tcuoi As String
        Dim tdilai As Double
        Dim t As String
        Dim tuyen As String
        Dim tuyen1 As String
        ' tim tri do dien vao bang tri do va ten diem
        tuyen = ""
        tuyen1 = ""
        ' The lookups below search diem(0 to nd-1) and trido(0 to ndo-1), so DocTriDo must run
        ' before them.
        DocTriDo()
        ' ket qua xuat ra na file tieng viet
        VB.FileSystem.FileOpen(2, "KQKTT.KT", VB.OpenMode.Output)
        ' tieu de
        PrintLine(2, "                    KÕt Qu¶ KiÓm Tra TuyÕn ")

        ' Pads the network name so that its middle falls near column 31. A 10-character name gets
        ' 31 - 5 = 26 spaces, and Max keeps the count from going negative for names over 62
        ' characters.
        PrintLine(2, Space(Math.Max(0.0, 31 - Fix(Len(txttenluoi.Text) / 2))) & txttenluoi.Text)

        ' kiem tra xem cot nao la du lieu 1 tuyen , moi tuyen 1 cot
        n = 0
        ' A column counts as a route only when its first three cells hold values, and the scan
        ' stops at the first column that fails. Routes must therefore sit in adjacent columns from
        ' the left, and a route with fewer than three points ends the list.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                n = n + 1
            Else : Exit For
            End If
        Next i
        ' xu ly du lieu cho tung tuyen
        For i = 0 To n - 1
            ' k becomes the number of filled cells from the top of this column down to the first
            ' empty one. The loader leaves a blank row below the longest route, and that row ends
            ' this count.
            k = 0
            Kc = 0 : Kt = 0 : t = "" : tdilai = 0
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    k = k + 1
                Else : Exit For
                End If
            Next j
            tdau = Bang3.Rows(0).Cells(i).Value     ' gan ten diem dau
            tcuoi = Bang3.Rows(k - 1).Cells(i).Value '  gan ten diem cuoi
            t = Trim(tdau)      'xoa dau trang danh sach diem
            ' -1 marks a name that has not been found yet. If either end of the route is missing
            ' from diem, the route is reported and skipped.
            diempt = -1 : diemtt = -1
            For m = 0 To nd - 1  ' tim vi tri cua diem dau
                If tdau = diem(m).Ten Then
                    diempt = m  'gan vi tri diem dau
                    Exit For
                End If
            Next m
            For m = 0 To nd - 1  ' tim vi tri cua diem cuoi
                If tcuoi = diem(m).Ten Then
                    diemtt = m  ' gan vi tri diem cuoi
                    Exit For
                End If
            Next m
            If diempt < 0 Or diemtt < 0 Then
                PrintLine(2, "     TuyÕn " & i + 1 & ": kh«ng t×m thÊy ®iÓm ®Çu hoÆc ®iÓm cuèi" & vbNewLine)
                Continue For
            End If
            ' Kc is the known height difference between the route's last and first points, e.g. H
            ' 12.530 minus H 10.000 gives 2.530.
            Kc = diem(diemtt).H - diem(diempt).H
            ' Walks each consecutive pair of points, with diempt as the earlier point and diemtt
            ' as the later one. After each step the later point becomes the start of the next
            ' pair.
            For j = 1 To k - 1
                tcuoi = Bang3.Rows(j).Cells(i).Value
                t = t & ", " & Trim(tcuoi)
                For m = 0 To nd - 1  ' tim vi tri cua diem cuoi
                    If tcuoi = diem(m).Ten Then
                        diemtt = m  ' gan vi tri diem cuoi
                        Exit For
                    End If
                Next m
                'cong don chieu dai
                For lk = 0 To ndo - 1
                    ' Every trido record that joins the pair in either direction is used, so
                    ' duplicate records for the same leg are all added. A record stored from the
                    ' earlier to the later point adds its hi, and one stored the other way
                    ' subtracts it. Both kinds add their sn to the route length.
                    If trido(lk).ds = diem(diempt).Ten And trido(lk).dt = diem(diemtt).Ten Or trido(lk).ds = diem(diemtt).Ten And trido(lk).dt = diem(diempt).Ten Then
                        If trido(lk).ds = diem(diempt).Ten And trido(lk).dt = diem(diemtt).Ten Then  ' neu ngayco thi cong chenh cao di lai
                            Kt = Kt + trido(lk).hi
                            tdilai = tdilai + trido(lk).sn
                        End If
                        If trido(lk).ds = diem(diemtt).Ten And trido(lk).dt = diem(diempt).Ten Then  ' neu nguoc thi tru chenh cao di lai
                            Kt = Kt - trido(lk).hi
                            tdilai = tdilai + trido(lk).sn
                        End If
                    End If
                Next lk
                tdau = tcuoi
                diempt = diemtt
            Next j
            'ket qua bang chu
            PrintLine(2, "     TuyÕn " & i + 1 & ": " & t)    ' show ten tuyen
            ' show so do mot canh : N,S
            PrintLine(2, "             - Sè ®o¹n ®o N = " & k - 1)
            ' tdilai is the summed sn of the route's legs, printed as the route length S in km.
            PrintLine(2, "             - ChiÒu dai tuyÕn [S] = " & VB6.Format(tdilai, "0.000") & " (km)")
            ' The misclosure is the measured sum minus the known difference, scaled by 1000 to
            ' millimetres: Kt 2.5345 and Kc 2.5300 print 4.5.
            PrintLine(2, "             - Sai sè khÐp Wh = " & VB6.Format((Kt - Kc) * 1000, "0.0") & " (mm)")
            ' The allowed misclosure is the value in txtmo times the square root of S; 20 with S =
            ' 4 prints 40.0. Val reads only the leading numeric part of the text and gives 0 if
            ' there is none.
            PrintLine(2, "             - Sai sè khÐp cho phÐp Wh(gh) = " & VB6.Format(Val(txtmo.Text) * Math.Sqrt(tdilai), "0.0") & " (mm)" & vbNewLine)
        Next i
        PrintLine(2, "         ==================================================" & vbNewLine)
        PrintLine(2, "                               Ngµy " & Format(Today.Day, "00") & " Th¸ng " & Format(Today.Month, "00") & " N¨m " & Today.Year & vbNewLine)
        PrintLine(2, "        Ng­êi  thùc  hiÖn   ®o :........................" & vbNewLine)
        PrintLine(2, "        Ng­êi tÝnh to¸n ghi sæ :........................" & vbNewLine)
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbNewLine)

        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
        If MsgBox("Đã kiểm tra tuyến. Bạn có muốn xem kết quả không?", vbInformation + vbYesNo, Me.Text) = vbYes Then
            ' The report is reopened by the same relative name it was written to, so both the
            ' write and the read use the current working directory.
            sFile = "KQKTT.kt"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
        Else
            Exit Sub
        End If
    End Sub
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Any runtime error jumps to UIError at the end, which leaves the handler without showing
        ' a message.
        On Error GoTo UIError
        ' Doc du lieu va bien doi du lieu
        Coloi = False
        ProgressBar1.Visible = True
        DocTriDo()
        If Coloi Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 10
        'Khai bao cac bien mang
        ReDim a(nd)
        ReDim R(CInt((nd * (nd + 1)) / 2 + nd))
        ReDim P(ndo)
        ReDim V(ndo)
        ReDim X(nd)
        ReDim C(nd)
        ReDim ir(CInt((nd * (nd + 1)) / 2))
        ' ir(i) holds the triangular number i*(i+1)/2, so ir(0..4) = 0, 1, 3, 6, 10. The division
        ' is always exact because i*(i+1) is even.
        For i = 0 To nd
            ir(i) = CInt(i * (i + 1) / 2)
        Next
        '----------------------------08-2007-------------------------'
        If Not FindKey() And Not FindSerial() And nxd > 20 Then
            ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & Chr(10) & Chr(13) & "Số lượng điểm không quá 10 điểm." & Chr(10) & Chr(13) & Chr(10) & Chr(13) & "Xin vui lòng cắm khoá cứng hoặc" & Chr(10) & Chr(13) & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", vbInformation + vbYesNo, "Thông báo") = MsgBoxResult.Yes Then
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If
        '------------------------------------------------------------------'
        ' Tinh do cao gan dung cua tat ca cac diem
        TinhDoCaoGanDung()
        If Coloi Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 20
        ' Tinh toan ma tran
        TinhToanMaTran()
        If Coloi Then ProgressBar1.Visible = False : Exit Sub
        ' Ghi du lieu ket qua
        VietKetQuaRaTep()
        ' Both report writers run before Coloi is checked again, so the second writer runs even if
        ' the first one sets the flag.
        VietKetQuaRaTepWord()
        If Coloi Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False

        If MsgBox("Đã bình sai xong: Bạn có muốn xem kết quả không?", vbYesNo + vbInformation, "Thông báo") = vbYes Then
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
            frmFormatFile.ShowDialog()
            ' FormatFile is read after the format dialog closes. Only the exact value "Text" opens
            ' the plain-text report; any other value opens the .doc file as rich text.
            If FormatFile = "Text" Then
                ' The adjustment reports are read from Documents\CalviMex, unlike the route check
                ' report.
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & "CalviMex\KQBSDCTD.kq"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            Else
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & "CalviMex\KQBSDCTD.doc"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            End If
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            Me.WindowState = FormWindowState.Minimized
            If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", vbInformation + vbYesNo, "Thông báo") = vbYes Then
                ' The path is wrapped in quote characters so that spaces in the Documents folder
                ' path stay part of one argument to Word.
                Process.Start("winword.exe", Chr(34) & Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & "CalviMex\KQBSDCTD.doc" & Chr(34))
            End If
        End If


UIError:
    End Sub
    Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        ' Disposing the form closes it and releases its controls; mnuthoat_Click does the same.
        Me.Dispose()
    End Sub
    Private Sub mnutaoluoimoi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnutaoluoimoi.Click
        ' Errors raised while clearing are ignored, so the remaining controls are still reset.
        On Error Resume Next
        txttenluoi.Text = ""
        Bang1.Clear()
        Bang2.Clear()
        Bang3.Clear()

        lstTendiem.Items.Clear()
    End Sub
    Public Sub mnudocsolieututep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudocsolieututep.Click
        ' Any read or parse error jumps to UIError, which closes file 1 and reports a format
        ' error.
        On Error GoTo UIError
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then

            VB.FileSystem.FileOpen(1, DlgCommonDialogOpen.FileName, VB.OpenMode.Input)

            ' File layout: the network name, then the point count and the measurement count, then
            ' ng point lines, ndo measurement lines, and one line of point names per route until a
            ' blank line or end of file.
            ' The name is its whole first line, as mnughisolieuratep_Click writes it, commas included.
            dong = VB.FileSystem.LineInput(1)
            txttenluoi.Text = dong
            ' Input reads the next delimited value, so both counts can share one line, as the
            ' saver writes them.
            VB.FileSystem.Input(1, ng)    ' so luong diem
            VB.FileSystem.Input(1, ndo)     ' so luong tuyen
            ' Each grid gets one row more than its item count. A count of zero or less leaves that
            ' grid's size unchanged.
            If ng > 0 Then Bang1.RowCount = ng + 1
            If ndo > 0 Then Bang2.RowCount = ndo + 1
            ' Point lines fill Bang1 and measurement lines fill Bang2 from the fields TachXau
            ' leaves in MangXau. Each row header is numbered starting from 1.
            For i = 1 To ng
                dong = VB.FileSystem.LineInput(1)
                TachXau(dong)
                Bang1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang1.Rows(i - 1).Cells(0).Value = MangXau(0)
                Bang1.Rows(i - 1).Cells(1).Value = MangXau(1)
            Next
            For i = 1 To ndo
                dong = VB.FileSystem.LineInput(1)
                TachXau(dong)
                Bang2.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang2.Rows(i - 1).Cells(0).Value = MangXau(0)
                Bang2.Rows(i - 1).Cells(1).Value = MangXau(1)
                Bang2.Rows(i - 1).Cells(2).Value = MangXau(2)
                Bang2.Rows(i - 1).Cells(3).Value = MangXau(3)
            Next


            i = 0
            Do While Not EOF(1)
                dong = VB.FileSystem.LineInput(1)

                ' A blank line ends the route list, even before the end of the file.
                If dong = "" Then Exit Do
                TachXau(dong)
                i = i + 1
                ' Grows Bang3 to at least i + 1 columns and to one row more than the longest
                ' route. A route of 5 names has UBound 4, so the grid gets 6 rows, leaving the
                ' empty cell that the check and the saver use to find the route's end.
                If Bang3.ColumnCount <= i Then Bang3.ColumnCount = i + 1
                If Bang3.RowCount < UBound(MangXau) + 1 Then Bang3.RowCount = UBound(MangXau) + 2
                For j = 0 To UBound(MangXau)
                    Bang3.Columns(i - 1).HeaderText = "Tuyến " & i
                    Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
                Next
            Loop

            FileClose(1)
        End If
        Exit Sub
UIError:
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        ' Errors are ignored throughout, except for the file open, which is checked through Err
        ' below.
        On Error Resume Next
        Dim dong1, dong2 As String
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        If DlgCommonDialogSave.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Soluong runs before ng and ndo are used as the row counts written below.
        Soluong()
        ' Err is cleared so that the check after FileOpen reports only an error from the open
        ' itself.
        Err.Clear()
        VB.FileSystem.FileOpen(1, DlgCommonDialogSave.FileName, VB.OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        dong1 = txttenluoi.Text
        PrintLine(1, dong1)
        ' Both counts go on one line separated by a space, which matches the two Input reads in
        ' the loader.
        PrintLine(1, ng & " " & ndo)
        For i = 1 To ng
            ' PrintLine with several values places them in separate print zones on the same line.
            PrintLine(1, Bang1.Rows(i - 1).Cells(0).Value.ToString, Bang1.Rows(i - 1).Cells(1).Value.ToString)
        Next
        For i = 1 To ndo
            PrintLine(1, Bang2.Rows(i - 1).Cells(0).Value.ToString, Bang2.Rows(i - 1).Cells(1).Value, Bang2.Rows(i - 1).Cells(2).Value.ToString, Bang2.Rows(i - 1).Cells(3).Value.ToString)
        Next
        m = 0
        For i = 0 To Bang3.ColumnCount - 1
            ' Uses the same route detection as cmdKiemtra_Click: adjacent columns from the left
            ' whose first three cells are filled.
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else : Exit For
            End If
        Next i

        For i = 0 To m - 1
            k = 0
            dong2 = ""
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    ' Each name is trimmed and preceded by a space, so every route line starts
                    ' with a space and lists the column's names down to its first empty cell.
                    dong2 &= " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString)
                Else : Exit For
                End If
            Next j
            PrintLine(1, dong2)
        Next i
        FileClose(1)
    End Sub
    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim sHelp As String
        ' The help file is looked for in the program's own folder, and the path is quoted for the
        ' HTML Help viewer so that spaces are kept.
        sHelp = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", Chr(34) & sHelp & Chr(34))
    End Sub
    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub
    Private Sub optBStheotuyen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBStheotuyen.CheckedChanged

        ' This handler runs whenever optBStheotuyen changes in either direction, but it reads
        ' optBStheotram. The labels and the Bang2 column 3 header therefore follow whichever
        ' option is now selected: station count n or length S in km.
        If optBStheotram.Checked = True Then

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
        ' Only the characters listed in a are rejected. Digits, '.', '-', '+' and any other
        ' character not listed still get through.
        Dim a As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"

        If InStr(1, a, Chr(KeyAscii), VB.CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        ' Setting the key to character 0 and marking it handled stops a rejected key from reaching
        ' the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' Only shows a warning, on every change while the name is over 64 characters; the text is
        ' kept as typed.
        If Len(txttenluoi.Text) > 64 Then MsgBox("Tên lưới quá dài")
    End Sub
    Private Sub optminimet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optminimet.CheckedChanged
        ' This handler reacts when optminimet changes but reads optmet. The header shows metres
        ' when optmet is checked and millimetres otherwise.
        If optmet.Checked = True Then Bang2.Columns(2).HeaderCell.Value = "hij (m)" Else Bang2.Columns(2).HeaderCell.Value = "hij(mm)"

    End Sub

End Class
