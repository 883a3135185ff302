' Builds a field book of random readings for the "Thủy chuẩn hạng I" and "hạng II" choices from
' the height differences and distances in Grid1, sends the create buttons to a generator chosen by
' cboLuoi, and exports Grid2 to Excel. TaosodoThuychuanHangI_II fills one TramdoChenhcao per Grid1
' row in the shared tramdo array. It draws scale constants, distance splits and middle readings at
' random, redrawing each until it meets the limits typed on the form, and writes each station as
' four Grid2 rows. CoKHopLe runs before the K draw so that loop can end. ExportExcel_Click copies
' whatever Grid2 holds, so it is meant to follow a generator run.
Imports System.IO
Imports System.Globalization
Partial Class frmSDTC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-station record. Every member except chenhcao is an Integer, so the values derived from
    ''' chenhcao must come out whole; the parity rule for dK below makes sure they do.
    ''' </summary>
    Private Structure TramdoChenhcao
        Dim chitren_S As Integer
        Dim chiduoi_S As Integer
        Dim chigiua_S_den As Integer
        Dim chigiua_S_do As Integer
        Dim kcach As Integer
        Dim kcach_S As Integer
        Dim kcach_T As Integer
        Dim chenh_kcach As Integer
        ''' <summary>
        ''' Running sum of chenh_kcach up to this station; the next row reads it through tramdo(i -
        ''' 1).
        ''' </summary>
        Dim tongchenh_kcach As Integer
        Dim chitren_T As Integer
        Dim chiduoi_T As Integer
        Dim chigiua_T_den As Integer
        Dim chigiua_T_do As Integer
        Dim chenhcao_den As Integer
        Dim chenhcao_do As Integer
        Dim KSau As Integer
        Dim KTruoc As Integer
        ''' <summary>
        ''' Equals KSau − KTruoc and is drawn before them. It must be even for a whole chenhcao and
        ''' odd for one ending in .5.
        ''' </summary>
        Dim dK As Integer
        Dim chenhcao As Double
    End Structure

    ''' <summary>
    ''' Fills tramdo and Grid2 from Grid1 in one pass. KieuMia sets heso, the factor between the
    ''' middle readings and the stadia and distance values (100 or 200); any other text leaves heso
    ''' at its earlier value. Every draw repeats until its limits hold, so the limits decide whether
    ''' a row can be generated at all.
    ''' </summary>
    Private Sub TaosodoThuychuanHangI_II(ByVal KieuMia As String)
        Dim j1 As Integer
        Dim chenhKcach As Double
        Dim rand As New Random()
        ' Drops the results of an earlier run; the array grows row by row below.
        ReDim tramdo(0)
        ' From here any runtime error skips the failing statement and execution goes on with the
        ' next one.
        On Error Resume Next
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = Grid1.RowCount + 1
        Grid2.Clear()
        ' Without a key or a serial, only grids of up to five rows are processed. Grid2 has
        ' already been cleared at this point.
        If Not FindKey() And Not FindSerial() And Grid1.RowCount > 5 Then
            ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbCrLf & "Số lượng trị đo không quá 5 trị đo." & vbCrLf & vbCrLf & "Xin vui lòng cắm khoá cứng hoặc" & vbCrLf & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = vbYes Then
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If
        Dim fCha As Double
        Dim ifCha2 As Integer
        Dim chitren As Integer
        Dim chuoi() As String
        Dim ThuTrindo As Integer
        For i = 0 To Grid1.RowCount - 1
            ''Kiem tra du lieu dau vao
            If Grid1.Rows(i).Cells(0).Value <> Nothing And Grid1.Rows(i).Cells(1).Value <> Nothing And Grid1.Rows(i).Cells(2).Value <> Nothing Then
                ''Kiem tra xem du lieu la trinh do 1
                If Grid1.Rows(i).Cells(0).Value = 1 Then
                    ' A 1 in column 0 restarts the numbering, so one grid can hold several
                    ' sequences that each begin at Trạm 1.
                    ThuTrindo = 0
                End If
                ' tramdo is indexed by the Grid1 row, so it reaches row i even after skipped rows.
                ReDim Preserve tramdo(i + 1)
                ThuTrindo = ThuTrindo + 1
                ifCha2 = ifCha2 + 1
                ' Each input row owns the four Grid2 rows just below chitren: rows 0 to 3 for i =
                ' 0 and rows 8 to 11 for i = 2. A skipped input row therefore leaves a blank
                ' block.
                chitren = (i + 1) * 4
                Grid2.RowCount = chitren + 1
                ' Column 3 must read "from ==> to". The first name heads the T row and the second
                ' heads the S−T row; an empty column 3 leaves both unlabelled.
                chuoi = Split((Grid1.Rows(i).Cells(3).Value) & "", "==>")
                ' Every other input row is shaded across its four-row block.
                If i Mod 2 = 0 Then
                    For j = 1 To 4
                        Grid2.Rows(chitren - j).DefaultCellStyle.BackColor = Color.LightCyan
                    Next
                End If
                Grid2.Rows(chitren - 4).HeaderCell.Value = "Trạm " & ThuTrindo
                Grid2.Rows(chitren - 3).HeaderCell.Value = Trim(chuoi(0))
                ''chuyen_doi
                Dim Ksau As Integer
                Dim KTruoc As Integer
                Ksau = CInt(Val(txtKsau.Text))
                KTruoc = CInt(Val(txtKtruoc.Text))
                ' The form's K values are shown once, beside the first station of each sequence.
                If ThuTrindo = 1 Then
                    Grid2.Rows(chitren - 4).Cells(7).Value = "K_sau"
                    Grid2.Rows(chitren - 3).Cells(7).Value = Ksau

                    Grid2.Rows(chitren - 2).Cells(7).Value = "K_trước"
                    Grid2.Rows(chitren - 1).Cells(7).Value = KTruoc
                End If
                ' The sign of j1 flips from station to station. With Ksau 12 and KTruoc 7, odd
                ' stations get 5 and even ones −5.
                If ThuTrindo Mod 2 <> 0 Then
                    j1 = Ksau - KTruoc
                Else
                    j1 = KTruoc - Ksau
                End If

                If KieuMia = "Mia invar 2m - 10mm" Or KieuMia = "Mia invar 3m - 10mm" Then
                    heso = 100
                ElseIf KieuMia = "Mia invar 2m - 5mm" Or KieuMia = "Mia invar 3m - 5mm" Then
                    heso = 200
                End If
                ' Column 1 is read as a Double. Only whole values and values ending in .5 get a
                ' random dK; any other fraction leaves dK at 0.
                tramdo(i).chenhcao = Grid1.Rows(i).Cells(1).Value
                ' The parity of dK keeps chenhcao ± 0.5·dK whole for the Integer fields. For
                ' example, 12.5 with dK 3 gives 14 and 11, and 12 with dK 4 gives 14 and 10. The
                ' draw covers [−dhDen_Do·heso, dhDen_Do·heso), with the upper end excluded.
                If Fix(tramdo(i).chenhcao) - tramdo(i).chenhcao = 0 Then
                    Do
                        tramdo(i).dK = rand.Next(-Val(txtdhDen_Do.Text) * heso, Val(txtdhDen_Do.Text) * heso)
                    Loop While tramdo(i).dK Mod 2 <> 0
                ElseIf Math.Abs(Fix(tramdo(i).chenhcao) - tramdo(i).chenhcao) = 0.5 Then
                    Do
                        tramdo(i).dK = rand.Next(-Val(txtdhDen_Do.Text) * heso, Val(txtdhDen_Do.Text) * heso)
                    Loop While tramdo(i).dK Mod 2 = 0
                End If
                tramdo(i).chenhcao_den = tramdo(i).chenhcao + 0.5 * tramdo(i).dK
                ' Subtracting the two gives chenhcao_den − chenhcao_do = dK − j1, so the
                ' alternating offset shows up only in the second difference.
                tramdo(i).chenhcao_do = tramdo(i).chenhcao - 0.5 * tramdo(i).dK + j1
                ' Ends the run here and keeps the rows already written when no KSau the draw can
                ' produce would satisfy the limit, because the loop below would otherwise never
                ' end.
                If Not CoKHopLe(i, CInt(-Val(txtK.Text) * heso), CInt(Val(txtK.Text) * heso), Val(txtK.Text) * heso) Then Exit Sub
                ' KSau is drawn in [−K·heso, K·heso) and KTruoc is derived from dK, so KSau −
                ' KTruoc always equals dK. The pair is redrawn until KTruoc is strictly inside the
                ' same bound.
                Do
                    tramdo(i).KSau = rand.Next(-Val(txtK.Text) * heso, Val(txtK.Text) * heso)
                    tramdo(i).KTruoc = tramdo(i).KSau - tramdo(i).dK
                Loop Until Math.Abs(tramdo(i).KTruoc) < Val(txtK.Text) * heso

                tramdo(i).kcach = Grid1.Rows(i).Cells(2).Value

                ' tramdo(i).tongchenh_kcach is still 0 here, so this picks up the previous row's
                ' running total. For i = 0, chenhKcach starts at 0.
                If i > 0 Then chenhKcach = tramdo(i).tongchenh_kcach + tramdo(i - 1).tongchenh_kcach
                Do
                    ' Splits kcach around its half by a random offset below dSmax·10. For example,
                    ' kcach 500 with offset 7 gives kcach_S 257, kcach_T 243 and chenh_kcach 14.
                    ' The split is redrawn until both this difference and the new running total
                    ' stay inside their limits.
                    tramdo(i).kcach_S = CInt(Fix(tramdo(i).kcach / 2) + rand.Next(-Val(txtdSmax.Text) * 10, Val(txtdSmax.Text) * 10))
                    tramdo(i).kcach_T = tramdo(i).kcach - tramdo(i).kcach_S
                    tramdo(i).chenh_kcach = tramdo(i).kcach_S - tramdo(i).kcach_T
                    fCha = chenhKcach + tramdo(i).chenh_kcach
                Loop Until Math.Abs(tramdo(i).chenh_kcach) < Val(txtdSmax.Text) * 10 And Math.Abs(fCha) < Val(txtSdSmax.Text) * 10


                tramdo(i).tongchenh_kcach = fCha
                ' draws is not reset by the outer loop, so the limit of 1000 counts every
                ' middle-reading draw for this station. On reaching it the routine stops, selects
                ' the input row and keeps the rows already generated.
                Dim draws As Integer
                draws = 0
                ' The inner loop draws middle readings until both the back and forward values lie
                ' between Hmin·heso and (daimia − 500)·heso. The outer loop then redraws them
                ' until the stadia derived from them also fit on the staff.
                Do
                    Do
                        draws = draws + 1
                        tramdo(i).chigiua_S_den = rand.Next(Val(txtHmin.Text) * heso, (daimia - 500) * heso)

                        tramdo(i).chigiua_T_den = tramdo(i).chigiua_S_den - tramdo(i).chenhcao_den
                        If draws = 1000 Then
                            MsgBox("Trị đo thứ  " & i + 1 & " chênh cao lớn hoặc khoảng cách dài quá." & vbCrLf & " Hãy cho khoảng cách nhỏ lại", MsgBoxStyle.Exclamation, "Thông báo")
                            Grid1.CurrentCell = Grid1.Item(1, i)
                            Exit Sub
                        End If
                    Loop Until tramdo(i).chigiua_T_den > Val(txtHmin.Text) * heso And tramdo(i).chigiua_T_den < (daimia - 500) * heso
                    ' The second-scale readings are shifted so that chigiua_S_den + Ksau −
                    ' chigiua_S_do equals tramdo(i).KSau, and the forward check equals
                    ' tramdo(i).KTruoc. These are the values placed in column 5.
                    tramdo(i).chigiua_S_do = tramdo(i).chigiua_S_den + Ksau - tramdo(i).KSau
                    tramdo(i).chigiua_T_do = tramdo(i).chigiua_T_den + KTruoc - tramdo(i).KTruoc
                    ' The stadia sit kcach_S apart, centred on the middle reading divided by heso.
                    ' For example, middle 145000 with heso 100 and kcach_S 257 gives 1578.5,
                    ' truncated to 1578, and 1321.
                    tramdo(i).chitren_S = Fix(0.5 * tramdo(i).kcach_S + (tramdo(i).chigiua_S_den / heso))
                    tramdo(i).chiduoi_S = tramdo(i).chitren_S - tramdo(i).kcach_S
                    tramdo(i).chitren_T = Fix(0.5 * tramdo(i).kcach_T + (tramdo(i).chigiua_T_den / heso))
                    tramdo(i).chiduoi_T = tramdo(i).chitren_T - tramdo(i).kcach_T
                Loop Until tramdo(i).chitren_S < (daimia - 20) And tramdo(i).chiduoi_S > 10 And tramdo(i).chitren_T < (daimia - 20) And tramdo(i).chiduoi_T > 10
                ' The second name is written only after the readings are settled, so an early exit
                ' leaves this row without a label.
                Grid2.Rows(chitren - 2).HeaderCell.Value = Trim(chuoi(1))

                Grid2.Rows(chitren - 4).Cells(2).Value = "S"
                Grid2.Rows(chitren - 3).Cells(2).Value = "T"
                Grid2.Rows(chitren - 2).Cells(2).Value = "S-T"

                ' Layout per station: the S row holds the back stadia and middle readings with
                ' KSau, and the T row holds the forward ones with KTruoc. The S−T row holds both
                ' distances, both differences, dK and chenhcao. The last row holds the distance
                ' difference and its running total.
                Grid2.Rows(chitren - 2).Cells(6).Value = tramdo(i).chenhcao
                Grid2.Rows(chitren - 2).Cells(5).Value = tramdo(i).dK
                Grid2.Rows(chitren - 2).Cells(3).Value = tramdo(i).chenhcao_den
                Grid2.Rows(chitren - 2).Cells(4).Value = tramdo(i).chenhcao_do

                Grid2.Rows(chitren - 4).Cells(5).Value = tramdo(i).KSau
                Grid2.Rows(chitren - 3).Cells(5).Value = tramdo(i).KTruoc
                Grid2.Rows(chitren - 2).Cells(0).Value = tramdo(i).kcach_S
                Grid2.Rows(chitren - 2).Cells(1).Value = tramdo(i).kcach_T
                Grid2.Rows(chitren - 1).Cells(0).Value = tramdo(i).chenh_kcach
                Grid2.Rows(chitren - 1).Cells(1).Value = tramdo(i).tongchenh_kcach

                ' A value below 100000 gets one leading zero, so 98765 shows as 098765. Such cells
                ' then hold a string, while larger values stay numbers.
                If tramdo(i).chigiua_S_den < 100000 Then
                    Grid2.Rows(chitren - 4).Cells(3).Value = "0" & tramdo(i).chigiua_S_den
                Else
                    Grid2.Rows(chitren - 4).Cells(3).Value = tramdo(i).chigiua_S_den
                End If
                If tramdo(i).chigiua_T_den < 100000 Then
                    Grid2.Rows(chitren - 3).Cells(3).Value = "0" & tramdo(i).chigiua_T_den
                Else
                    Grid2.Rows(chitren - 3).Cells(3).Value = tramdo(i).chigiua_T_den
                End If

                If tramdo(i).chigiua_S_do < 100000 Then
                    Grid2.Rows(chitren - 4).Cells(4).Value = "0" & tramdo(i).chigiua_S_do
                Else
                    Grid2.Rows(chitren - 4).Cells(4).Value = tramdo(i).chigiua_S_do
                End If
                If tramdo(i).chigiua_T_do < 100000 Then
                    Grid2.Rows(chitren - 3).Cells(4).Value = "0" & tramdo(i).chigiua_T_do
                Else
                    Grid2.Rows(chitren - 3).Cells(4).Value = tramdo(i).chigiua_T_do
                End If

                ' Stadia use the same rule with a threshold of 1000, so 987 becomes 0987.
                If tramdo(i).chitren_S < 1000 Then
                    Grid2.Rows(chitren - 4).Cells(0).Value = "0" & tramdo(i).chitren_S
                Else
                    Grid2.Rows(chitren - 4).Cells(0).Value = tramdo(i).chitren_S
                End If
                If tramdo(i).chiduoi_S < 1000 Then
                    Grid2.Rows(chitren - 3).Cells(0).Value = "0" & tramdo(i).chiduoi_S
                Else
                    Grid2.Rows(chitren - 3).Cells(0).Value = tramdo(i).chiduoi_S
                End If

                If tramdo(i).chitren_T < 1000 Then
                    Grid2.Rows(chitren - 4).Cells(1).Value = "0" & tramdo(i).chitren_T
                Else
                    Grid2.Rows(chitren - 4).Cells(1).Value = tramdo(i).chitren_T
                End If
                If tramdo(i).chiduoi_T < 1000 Then
                    Grid2.Rows(chitren - 3).Cells(1).Value = "0" & tramdo(i).chiduoi_T
                Else
                    Grid2.Rows(chitren - 3).Cells(1).Value = tramdo(i).chiduoi_T
                End If
            End If
        Next i
        ' Selects the third tab so Grid2 is shown.
        ProgressBar1.Visible = False
        SSTab1.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' True when some KSau that Random.Next(tu, den) can draw leaves KTruoc = KSau - dK of row i
    ''' strictly within gioiHan. Otherwise the draw loop would never end: the row is shown with a
    ''' message instead.
    ''' </summary>
    Private Function CoKHopLe(ByVal i As Integer, ByVal tu As Integer, ByVal den As Integer, ByVal gioiHan As Double) As Boolean
        ' Tries every value Random.Next(tu, den) can return, since den is exclusive. Math.Max
        ' still tries tu when den ≤ tu. With K 0 both bounds are 0, so only 0 is tried, |0 − dK| <
        ' 0 fails, and the message follows.
        For kThu As Integer = tu To Math.Max(tu, den - 1)
            If Math.Abs(kThu - tramdo(i).dK) < gioiHan Then Return True
        Next
        MsgBox("Trị đo thứ  " & i + 1 & " không tạo được K với giá trị K đã nhập." & vbCrLf & " Hãy kiểm tra lại giá trị K", MsgBoxStyle.Exclamation, "Thông báo")
        Grid1.CurrentCell = Grid1.Item(1, i)
        Return False
    End Function
    ''' <summary>
    ''' Only the two "hạng I" and "hạng II" choices go to TaotramdoHangI_II. The other listed
    ''' choices share TaoTramdoHangIV_KThuat, and any unlisted text does nothing.
    ''' </summary>
    Private Sub btTaotramdo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTaotramdo.Click
        Select Case cboLuoi.Text
            Case "Thủy chuẩn kỹ thuật"
                TaoTramdoHangIV_KThuat()
            Case "Thủy chuẩn hạng IV"
                TaoTramdoHangIV_KThuat()
            Case "Thủy chuẩn hạng III"
                TaoTramdoHangIV_KThuat()
            Case "Thủy chuẩn hạng II"
                TaotramdoHangI_II()
            Case "Thủy chuẩn hạng I"
                TaotramdoHangI_II()
            Case "Thủy chuẩn khác"
                TaoTramdoHangIV_KThuat()
        End Select
    End Sub

    ''' <summary>
    ''' Sets the headings of columns 3 to 5 for the chosen generator, then fills Grid2. The two I/II
    ''' choices pass the staff type from cbChonmia, which sets heso.
    ''' </summary>
    Private Sub btTaosodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTaosodo.Click
        Select Case cboLuoi.Text
            Case "Thủy chuẩn kỹ thuật"
                Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đen"
                Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đỏ"
                Grid2.Columns(5).HeaderText = "K+Đen-Đỏ"
                TaosodoKythuat_HangIV()
                Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đen"
                Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đỏ"
                Grid2.Columns(5).HeaderText = "K+Đen-Đỏ"
            Case "Thủy chuẩn hạng IV"
                Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đen"
                Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đỏ"
                Grid2.Columns(5).HeaderText = "K+Đen-Đỏ"
                TaosodoKythuat_HangIV()
            Case "Thủy chuẩn hạng III"
                Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đen"
                Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đỏ"
                Grid2.Columns(5).HeaderText = "K+Đen-Đỏ"
                TaosodoKythuat_HangIV()
            Case "Thủy chuẩn hạng II"
                Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "thang chính"
                Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "thang phụ"
                Grid2.Columns(5).HeaderText = "K+Chính-Phụ"
                TaosodoThuychuanHangI_II(cbChonmia.Text)
            Case "Thủy chuẩn hạng I"
                Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "thang chính"
                Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "thang phụ"
                Grid2.Columns(5).HeaderText = "K+Chính-Phụ"
                TaosodoThuychuanHangI_II(cbChonmia.Text)
            Case "Thủy chuẩn khác"
                Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đen"
                Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đỏ"
                Grid2.Columns(5).HeaderText = "K+Đen-Đỏ"
                TaosodoKythuat_HangIV()
        End Select
    End Sub

    ''' <summary>
    ''' Writes Grid2 into a copy of the STC.xls template through late-bound Excel automation, then
    ''' opens the copy.
    ''' </summary>
    Private Sub ExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportExcel.Click
        On Error Resume Next
        Dim strCurrentDir As String
        strCurrentDir = My.Application.Info.DirectoryPath + "\STC.xls"
        Dim vFullFile As String
        vFullFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\STC.xls"
        ' The template next to the executable overwrites any earlier export. The CalviMex folder
        ' under Documents has to exist already.
        System.IO.File.Copy(strCurrentDir, vFullFile, True)
        ' The thread culture stays en-US for the Excel calls and is restored once Excel has quit.
        Dim CultureStorage As CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Dim App As Object
        Dim Book As Object
        Dim Sheet As Object
        App = CreateObject("Excel.Application")
        Book = App.Workbooks.Open(vFullFile)
        Sheet = Book.Worksheets(1)
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = Grid2.RowCount + 1
        ' Grid2 row i − 1 goes to sheet row i + 5, so the data start at row 6. The row header goes
        ' to column A and cells 0 to 8 go to columns B to J.
        For i = 1 To Grid2.RowCount
            ProgressBar1.Value = i
            ' Calling DoEvents every 1000 rows lets the form repaint during long exports.
            If i Mod 1000 = 0 Then Application.DoEvents()
            Set_Range_Value(Sheet, "A", i + 5, Grid2.Rows(i - 1).HeaderCell.Value)
            Set_Range_Value(Sheet, "B", i + 5, Grid2.Rows(i - 1).Cells(0).Value)
            Set_Range_Value(Sheet, "C", i + 5, Grid2.Rows(i - 1).Cells(1).Value)
            Set_Range_Value(Sheet, "D", i + 5, Grid2.Rows(i - 1).Cells(2).Value)
            Set_Range_Value(Sheet, "E", i + 5, Grid2.Rows(i - 1).Cells(3).Value)
            Set_Range_Value(Sheet, "F", i + 5, Grid2.Rows(i - 1).Cells(4).Value)
            Set_Range_Value(Sheet, "G", i + 5, Grid2.Rows(i - 1).Cells(5).Value)
            Set_Range_Value(Sheet, "H", i + 5, Grid2.Rows(i - 1).Cells(6).Value)
            Set_Range_Value(Sheet, "I", i + 5, Grid2.Rows(i - 1).Cells(7).Value)
            Set_Range_Value(Sheet, "J", i + 5, Grid2.Rows(i - 1).Cells(8).Value)
        Next
        ProgressBar1.Visible = False
        Book.Save()
        Book.Close()
        App.Quit()
        Threading.Thread.CurrentThread.CurrentCulture = CultureStorage
        ' A failed step (no template, no folder, no Excel) is told, and nothing is opened.
        Dim loiXuat As Boolean = Err.Number <> 0
        If loiXuat Then MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Thông báo")
        ' The COM references are released whether or not an error occurred; the Nothing checks
        ' skip any object that was never created.
        If Sheet IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(Sheet)
        If Book IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(Book)
        If App IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(App)
        ' Opens the saved workbook through the shell's file association.
        If Not loiXuat Then Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\STC.xls")
    End Sub
End Class
