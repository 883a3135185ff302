' Fills the form's tolerance and constant boxes from two combo boxes, then turns the rows of Grid1
' into four-row station blocks in Grid2 with randomly drawn readings. Choosing a cboLuoi entry
' sets the tolerance boxes and selects a cbChonmia entry, whose handler in turn sets txtKsau,
' txtKtruoc and the shared fields daimia and heso. TaosodoKythuat_HangIV reads those boxes and
' daimia for every row, so both handlers must have run with matching choices before it is called.
' Per-row results are kept in tramdo, indexed by Grid1 row, and each row's running distance total
' feeds the draws for the next row.
Imports System.Drawing.Drawing2D
Partial Class frmSDTC
    Inherits System.Windows.Forms.Form

#Region "SET TIME DO"
    ''' <summary>
    ''' Each recognised cboLuoi text fills the tolerance boxes with fixed values. txtSdSmax is
    ''' assigned twice in every case and keeps the second value, for example 10 in the first case.
    ''' Text that matches no case changes nothing. The last case only changes the labels and picks
    ''' cbChonmia entry 0, leaving the numeric boxes as they were.
    ''' </summary>
    Private Sub cboLuoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLuoi.SelectedIndexChanged
        Dim luoi As String
        luoi = cboLuoi.Text
        Select Case luoi
            Case "Thủy chuẩn kỹ thuật"
                txtSdSmax.Text = 100
                txtSmin.Text = 5
                txtdSmax.Text = 5
                txtSdSmax.Text = 10
                txtK.Text = 5
                txtHmin.Text = 200
                txtdhDen_Do.Text = 5
                txtG_T_D.Text = 5
                lbK.Text = "Chênh lệch mặt đen và đỏ (K" & "+đen-đỏ" & ")"
                lbdhDen_Do.Text = "Chênh cao tính theo mặt đen và đỏ <"
                ' Changing cbChonmia.SelectedIndex raises cbChonmia_SelectedIndexChanged, which
                ' sets the K boxes and daimia. If the index is already 0 the event does not fire,
                ' and those values stay as they are.
                cbChonmia.SelectedIndex = 0
                chkSotrammay.Checked = True
            Case "Thủy chuẩn hạng IV"
                txtSdSmax.Text = 100
                txtSmin.Text = 5
                txtdSmax.Text = 5
                txtSdSmax.Text = 10
                txtK.Text = 3
                txtHmin.Text = 200
                txtdhDen_Do.Text = 5
                txtG_T_D.Text = 5
                lbK.Text = "Chênh lệch mặt đen và đỏ (K" & "+đen-đỏ" & ")"
                lbdhDen_Do.Text = "Chênh cao tính theo mặt đen và đỏ <"
                cbChonmia.SelectedIndex = 0
                chkSotrammay.Checked = True
            Case "Thủy chuẩn hạng III"
                txtSdSmax.Text = 55
                txtSmin.Text = 5
                txtdSmax.Text = 2
                txtSdSmax.Text = 5
                txtK.Text = 2
                txtHmin.Text = 500
                txtdhDen_Do.Text = 5
                txtG_T_D.Text = 5
                lbK.Text = "Chênh lệch mặt đen và đỏ (K" & "+đen-đỏ" & ")"
                lbdhDen_Do.Text = "Chênh cao tính theo mặt đen và đỏ <"
                cbChonmia.SelectedIndex = 0
                chkSotrammay.Checked = True
            Case "Thủy chuẩn hạng II"
                txtSdSmax.Text = 50
                txtSmin.Text = 5
                txtdSmax.Text = 1
                txtSdSmax.Text = 2
                txtK.Text = 0.5
                txtHmin.Text = 500
                txtdhDen_Do.Text = 0.7
                txtG_T_D.Text = 5
                lbK.Text = "Chênh lệch thang C và P (K" & "+C-P" & ")"
                lbdhDen_Do.Text = "Chênh cao tính theo thang C và P <"
                ' Index 1 picks the second cbChonmia entry. chkSotrammay is not touched in this
                ' case or the next one.
                cbChonmia.SelectedIndex = 1
            Case "Thủy chuẩn hạng I"
                txtSdSmax.Text = 50
                txtSmin.Text = 5
                txtdSmax.Text = 0.5
                txtSdSmax.Text = 1
                txtK.Text = 0.5
                txtHmin.Text = 800
                txtdhDen_Do.Text = 0.5
                txtG_T_D.Text = 5
                lbK.Text = "Chênh lệch thang C và P (K" & "+C-P" & ")"
                lbdhDen_Do.Text = "Chênh cao tính theo thang C và P <"
                cbChonmia.SelectedIndex = 1
            Case "Thủy chuẩn khác"
                lbK.Text = "Chênh lệch mặt đen và đỏ (K" & "+đen-đỏ" & ")"
                lbdhDen_Do.Text = "Chênh cao tính theo mặt đen và đỏ <"
                cbChonmia.SelectedIndex = 0
        End Select
    End Sub

    ''' <summary>
    ''' Sets the two K boxes and daimia, which caps the random middle reading and the reading limits
    ''' in TaosodoKythuat_HangIV. heso is set only by the last four cases and is left unchanged by
    ''' the first. Text that matches no case leaves everything as it was.
    ''' </summary>
    Private Sub cbChonmia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbChonmia.SelectedIndexChanged
        Dim LoaiMia As String
        LoaiMia = cbChonmia.Text
        Select Case LoaiMia
            Case "Mia 2 mặt 3m"
                txtKsau.Text = "4474"
                txtKtruoc.Text = "4574"
                daimia = 3000
            Case "Mia invar 2m - 5mm"
                txtKsau.Text = "606500"
                txtKtruoc.Text = "606500"
                daimia = 2000
                heso = 200
            Case "Mia invar 3m - 5mm"
                txtKsau.Text = "606500"
                txtKtruoc.Text = "606500"
                daimia = 3000
                heso = 200
            Case "Mia invar 2m - 10mm"
                txtKsau.Text = "301550"
                txtKtruoc.Text = "301550"
                daimia = 2000
                heso = 100
            Case "Mia invar 3m - 10mm"
                txtKsau.Text = "301550"
                txtKtruoc.Text = "301550"
                daimia = 3000
                heso = 100
        End Select

    End Sub
#End Region
#Region "TAO SO DO"
    Private Sub TaosodoKythuat_HangIV()
        Dim j1, gcach1, gcach2 As Integer
        Dim k() As String
        Dim mia, tru, sau As Integer
        Dim SS As Double
        Dim congchenh As Double
        Dim Count As Integer
        Dim rand As New Random()
        ' Each run starts tramdo over with a single element, and the loop grows it row by row.
        ReDim tramdo(0)
        ' With On Error Resume Next, any runtime error skips only the failing statement and the
        ' loop carries on. One example is reading k(1) when column 3 has text but no "==>".
        On Error Resume Next
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = Grid1.RowCount + 1

        Grid2.Clear()
        '---------------------
        If FindKey() = False And FindSerial() = False And Grid1.RowCount > 5 Then
            ' Reached only when FindKey and FindSerial both return False and Grid1 has more than 5
            ' rows. The method then exits before any row is processed, after opening frmDangky if
            ' the second box is answered Yes.
            ProgressBar1.Visible = False
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbCrLf & "Số lượng trị đo không quá 5 trị đo." & vbCrLf & vbCrLf & "Xin vui lòng cắm khoá cứng hoặc" & vbCrLf & "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Thông báo") = vbYes Then
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If
        '--------------------------

        For i = 0 To Grid1.RowCount - 1
            ' Rows missing any of columns 0 to 2 are skipped but keep their index, so their four
            ' Grid2 rows stay empty.
            If (Grid1.Rows(i).Cells(0).Value <> Nothing) And (Grid1.Rows(i).Cells(1).Value <> Nothing) And (Grid1.Rows(i).Cells(2).Value <> Nothing) Then
                ' A value of 1 in column 0 restarts the station count. Count begins at 0, so the
                ' first processed row becomes station 1 either way.
                If Grid1.Rows(i).Cells(0).Value = 1 Then Count = 0
                ' tramdo is indexed by the Grid1 row, so it reaches row i even after skipped rows.
                ReDim Preserve tramdo(i + 1)
                Count = Count + 1
                mia = mia + 1

                ' Each Grid1 row i owns Grid2 rows j1-4 to j1-1; for example, row 2 gives j1 = 12
                ' and rows 8 to 11. Setting RowCount to j1+1 leaves one spare row after the latest
                ' block.
                j1 = (i + 1) * 4
                Grid2.RowCount = j1 + 1
                ' Column 3 holds "from ==> to". The two parts label the T row and the S-T row; an
                ' empty column 3 leaves both unlabelled.
                k = Split(Grid1.Rows(i).Cells(3).Value & "", "==>")
                If i Mod 2 = 0 Then
                    For j = 1 To 4
                        Grid2.Rows(j1 - j).DefaultCellStyle.BackColor = Color.LightCyan
                    Next j
                End If
                Grid2.Rows(j1 - 4).HeaderCell.Value = "Trạm " & Count
                Grid2.Rows(j1 - 3).HeaderCell.Value = Trim(k(0))
                sau = Val(txtKsau.Text)
                tru = Val(txtKtruoc.Text)
                ' The constants are written once per station run, beside its first block.
                If Count = 1 Then
                    Grid2.Rows(j1 - 4).Cells(7).Value = "K_sau"
                    Grid2.Rows(j1 - 3).Cells(7).Value = sau
                    Grid2.Rows(j1 - 2).Cells(7).Value = "K_trước"
                    Grid2.Rows(j1 - 1).Cells(7).Value = tru
                End If
                '============= Chenh mia S -T ==============
                gcach2 = sau - tru

                tramdo(i).chenhcao = Grid1.Rows(i).Cells(1).Value
                ' dK comes from rand.Next(-d, d), whose upper bound is excluded. An integer
                ' chenhcao takes an even dK (d = 5 gives -4, -2, 0, 2 or 4), and a half-unit
                ' chenhcao takes an odd one, so both derived differences come out whole. Any other
                ' fraction leaves dK as it was.
                If Fix(tramdo(i).chenhcao) - tramdo(i).chenhcao = 0 Then
                    Do
                        tramdo(i).dK = rand.Next(-Val(txtdhDen_Do.Text), Val(txtdhDen_Do.Text))
                    Loop While tramdo(i).dK Mod 2 <> 0
                ElseIf Math.Abs(Fix(tramdo(i).chenhcao) - tramdo(i).chenhcao) = 0.5 Then
                    Do
                        ' Math.Max(1, …) keeps the range non-empty. With d below 1 the range is -1
                        ' to 0, so dK is always -1.
                        tramdo(i).dK = rand.Next(-Math.Max(1, CInt(Val(txtdhDen_Do.Text))), Math.Max(1, CInt(Val(txtdhDen_Do.Text))))
                    Loop While tramdo(i).dK Mod 2 = 0
                End If
                ' The two differences straddle chenhcao by dK, with the do side shifted by gcach2.
                ' For example, chenhcao 10.5 and dK 1 give den 11 and do 10 + gcach2, so den minus
                ' (do - gcach2) equals dK.
                tramdo(i).chenhcao_den = tramdo(i).chenhcao + 0.5 * tramdo(i).dK
                tramdo(i).chenhcao_do = tramdo(i).chenhcao - 0.5 * tramdo(i).dK + gcach2
                '================= chong S - T
                ' A K box that is empty, zero or too small for this dK has no draw that ends the
                ' loop below.
                If Not CoKHopLe(i, -CInt(Math.Ceiling(Val(txtK.Text))), CInt(Math.Ceiling(Val(txtK.Text))), Val(txtK.Text)) Then Exit Sub
                Do
                    tramdo(i).KSau = rand.Next(-CInt(Math.Ceiling(Val(txtK.Text))), CInt(Math.Ceiling(Val(txtK.Text))))
                    ' KSau minus KTruoc always equals dK, and both stay below K in size. This
                    ' difference is what makes the do readings below reproduce chenhcao_do.
                    tramdo(i).KTruoc = tramdo(i).KSau - tramdo(i).dK
                Loop While Math.Abs(tramdo(i).KTruoc) >= Val(txtK.Text)

                tramdo(i).kcach = Grid1.Rows(i).Cells(2).Value
                ' SS adds the previous row's tongchenh_kcach, so the distance imbalance
                ' accumulates down the grid and is not reset at a new station. For row 0, SS stays
                ' 0.
                If i > 0 Then SS = tramdo(i).tongchenh_kcach + tramdo(i - 1).tongchenh_kcach

                Do
                    ' kcach is split around its half by an offset drawn below 10·dSmax. The split
                    ' is redrawn until the S-T difference stays under 10·dSmax and the running
                    ' total stays under 10·SdSmax. With kcach 100 and dSmax 5, S = 50 + r and S-T
                    ' = 2r, so only r from -24 to 24 is kept.
                    tramdo(i).kcach_S = Fix(tramdo(i).kcach / 2) + rand.Next(-Val(txtdSmax.Text) * 10, Val(txtdSmax.Text) * 10)
                    tramdo(i).kcach_T = tramdo(i).kcach - tramdo(i).kcach_S
                    tramdo(i).chenh_kcach = tramdo(i).kcach_S - tramdo(i).kcach_T
                    congchenh = SS + tramdo(i).chenh_kcach
                Loop While Math.Abs(tramdo(i).chenh_kcach) >= Val(txtdSmax.Text) * 10 Or Math.Abs(congchenh) >= Val(txtSdSmax.Text) * 10

                tramdo(i).tongchenh_kcach = congchenh
                ' gcach1 is reset once per row and counts draws across both loops below. After
                ' 1000 middle-reading draws in total, the method ends with a message and moves the
                ' current cell to that row.
                gcach1 = 0
                '========================= Tim chi giua
                Do
                    Do
                        gcach1 = gcach1 + 1
                        ' The S middle reading lies in [Hmin, daimia). The T reading follows from
                        ' chenhcao_den and must land strictly between Hmin and daimia - 500.
                        tramdo(i).chigiua_S_den = rand.Next(Val(txtHmin.Text), daimia)
                        tramdo(i).chigiua_T_den = tramdo(i).chigiua_S_den - tramdo(i).chenhcao_den
                        If gcach1 = 1000 Then
                            MsgBox("Trị đo thứ  " & i + 1 & " chênh cao lớn hoặc khoảng cách dài quá." & vbCrLf & " Hãy cho khoảng cách nhỏ lại", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Thông báo")
                            Grid1.CurrentCell = Grid1(1, i)
                            Exit Sub
                        End If
                    Loop While (tramdo(i).chigiua_T_den <= Val(txtHmin.Text)) Or (tramdo(i).chigiua_T_den >= daimia - 500)
                    ' Adding the constant and subtracting the drawn K gives the do readings. Their
                    ' S-T difference is chenhcao_den + gcach2 - dK, which equals chenhcao_do.
                    tramdo(i).chigiua_S_do = tramdo(i).chigiua_S_den + sau - tramdo(i).KSau
                    tramdo(i).chigiua_T_do = tramdo(i).chigiua_T_den + tru - tramdo(i).KTruoc
                    '-----------
                    tramdo(i).chitren_S = Fix(0.5 * tramdo(i).kcach_S + tramdo(i).chigiua_S_den)
                    tramdo(i).chiduoi_S = tramdo(i).chitren_S - tramdo(i).kcach_S
                    tramdo(i).chitren_T = Fix(0.5 * tramdo(i).kcach_T + tramdo(i).chigiua_T_den)
                    tramdo(i).chiduoi_T = tramdo(i).chitren_T - tramdo(i).kcach_T

                Loop While (tramdo(i).chitren_S >= daimia - 10) Or _
                    tramdo(i).chiduoi_S <= 10 Or tramdo(i).chitren_T >= daimia - 10 Or tramdo(i).chiduoi_T <= 10

                ' This label is written only after the row's draws succeed, so an early exit at
                ' one of the checks above leaves it blank.
                Grid2.Rows(j1 - 2).HeaderCell.Value = Trim(k(1))
                Grid2.Rows(j1 - 4).Cells(2).Value = "S"
                Grid2.Rows(j1 - 3).Cells(2).Value = "T"
                Grid2.Rows(j1 - 2).Cells(2).Value = "S-T"

                Grid2.Rows(j1 - 2).Cells(6).Value = tramdo(i).chenhcao
                Grid2.Rows(j1 - 2).Cells(5).Value = tramdo(i).dK
                Grid2.Rows(j1 - 2).Cells(3).Value = tramdo(i).chenhcao_den
                Grid2.Rows(j1 - 2).Cells(4).Value = tramdo(i).chenhcao_do

                Grid2.Rows(j1 - 4).Cells(5).Value = tramdo(i).KSau
                Grid2.Rows(j1 - 3).Cells(5).Value = tramdo(i).KTruoc

                Grid2.Rows(j1 - 2).Cells(0).Value = tramdo(i).kcach_S
                Grid2.Rows(j1 - 2).Cells(1).Value = tramdo(i).kcach_T
                Grid2.Rows(j1 - 1).Cells(0).Value = tramdo(i).chenh_kcach
                Grid2.Rows(j1 - 1).Cells(1).Value = tramdo(i).tongchenh_kcach

                ' Readings below 1000 are stored as text with a single leading zero, so 850
                ' becomes "0850" and 85 becomes "085". Larger readings stay numeric.
                If tramdo(i).chigiua_S_den < 1000 Then
                    Grid2.Rows(j1 - 4).Cells(3).Value = "0" & tramdo(i).chigiua_S_den
                Else
                    Grid2.Rows(j1 - 4).Cells(3).Value = tramdo(i).chigiua_S_den
                End If
                If tramdo(i).chigiua_T_den < 1000 Then
                    Grid2.Rows(j1 - 3).Cells(3).Value = "0" & tramdo(i).chigiua_T_den
                Else
                    Grid2.Rows(j1 - 3).Cells(3).Value = tramdo(i).chigiua_T_den
                End If

                '------
                If tramdo(i).chigiua_S_do < 1000 Then
                    Grid2.Rows(j1 - 4).Cells(4).Value = "0" & tramdo(i).chigiua_S_do
                Else
                    Grid2.Rows(j1 - 4).Cells(4).Value = tramdo(i).chigiua_S_do
                End If
                If tramdo(i).chigiua_T_do < 1000 Then
                    Grid2.Rows(j1 - 3).Cells(4).Value = "0" & tramdo(i).chigiua_T_do
                Else
                    Grid2.Rows(j1 - 3).Cells(4).Value = tramdo(i).chigiua_T_do
                End If
                '-----------------
                If tramdo(i).chitren_S < 1000 Then
                    Grid2.Rows(j1 - 4).Cells(0).Value = "0" & tramdo(i).chitren_S
                Else
                    Grid2.Rows(j1 - 4).Cells(0).Value = tramdo(i).chitren_S
                End If
                If tramdo(i).chiduoi_S < 1000 Then
                    Grid2.Rows(j1 - 3).Cells(0).Value = "0" & tramdo(i).chiduoi_S
                Else
                    Grid2.Rows(j1 - 3).Cells(0).Value = tramdo(i).chiduoi_S
                End If
                '-----------------
                If tramdo(i).chitren_T < 1000 Then
                    Grid2.Rows(j1 - 4).Cells(1).Value = "0" & tramdo(i).chitren_T
                Else
                    Grid2.Rows(j1 - 4).Cells(1).Value = tramdo(i).chitren_T
                End If
                If tramdo(i).chiduoi_T < 1000 Then
                    Grid2.Rows(j1 - 3).Cells(1).Value = "0" & tramdo(i).chiduoi_T
                Else
                    Grid2.Rows(j1 - 3).Cells(1).Value = tramdo(i).chiduoi_T
                End If
            End If
        Next i

        ' Reached only after every row is processed, and it then switches SSTab1 to its tab at
        ' index 2.
        ProgressBar1.Visible = False
        SSTab1.SelectedIndex = 2
    End Sub
#End Region

End Class
