Partial Friend Class frmSDTC
    Inherits System.Windows.Forms.Form

    '===================================================================================
    ' Qui định đối với màu nền các ô bảng số liệu nhập vào
    ' - Màu vàng là các ô vfp cần nhập vào
    ' - Mầu xanh da trời là ô tính toán do thành viên lưới chủ dộng tính
    ' Qui định đối với bảng thành quả tính toán
    ' ô tính toán do hệ thống tự tính
    '===================================================================================

    Private Sub frmSodoTC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Bang1.Clear()
        Bang1.Columns(0).HeaderText = "Điểm sau (i)"
        Bang1.Columns(1).HeaderText = "Điểm trước (j)"
        Bang1.Columns(2).HeaderText = "Chênh cao hij(m)"
        Bang1.Columns(3).HeaderText = "Khoảng cách S(km)"
        Bang1.Columns(4).HeaderText = "Chênh cao trạm máy (m)"
        Bang1.Columns(5).HeaderText = "Khoảng cách trạm máy (m)"
        Bang1.Columns(6).HeaderText = "Biên độ khoảng cách (m)"
        Bang1.Columns(4).DefaultCellStyle.BackColor = Color.LightCyan
        Bang1.Columns(5).DefaultCellStyle.BackColor = Color.LightGoldenrodYellow
        Bang1.Columns(6).DefaultCellStyle.BackColor = Color.LightGoldenrodYellow

        Bang1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Bang1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Bang1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Bang1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Bang1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Bang1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Bang1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grid1.Columns(0).HeaderText = "Trạm máy"
        Grid1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid1.Columns(1).HeaderText = "Chênh cao(mm)"
        Grid1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid1.Columns(2).HeaderText = "K.cách (dm)"
        Grid1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid1.Columns(3).HeaderText = "Ghi chú"
        Grid1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grid2.Columns(0).HeaderText = "Chỉ trên MS" & vbCrLf & "Chỉ dưới MS" & vbCrLf & "K.cách MS" & vbCrLf & "Chênh K.C"
        Grid2.Columns(1).HeaderText = "Chỉ trên MT" & vbCrLf & "Chỉ dưới MT" & vbCrLf & "K.cách MT" & vbCrLf & "Tổng chênh"

        Grid2.Columns(2).HeaderText = "Ký hiệu mia"
        Grid2.Columns(3).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đen"
        Grid2.Columns(4).HeaderText = "Chỉ giữa" & vbCrLf & "mặt đỏ"
        Grid2.Columns(5).HeaderText = "K+Đen-Đỏ"
        Grid2.Columns(6).HeaderText = "Chênh cao" & vbCrLf & "trung bình"
        Grid2.Columns(7).HeaderText = "Hằng số mia"

        cboLuoi.Text = "Thủy chuẩn kỹ thuật"

    End Sub

    Private Sub frmSodoTC_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Bang1.Clear()
        Grid1.Clear()
        Grid2.Clear()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        ' Any read error stops the load, closes the file and shows a message.
        On Error GoTo LoiDocTep
        Dim sdong, SDiemmax, SdongLuoimax As Integer

        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu độ cao (*.DC)|*.DC|" & "Tệp số liệu (*.SDC)|*.SDC|" & "Tệp văn bản (*.TXT)|*.TXT|" & "Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        If dlgCommonDialogOpen.FileName <> "" Then
            Bang1.Clear()
            ' Only filter choices 1 and 2 load data. The text and all-files choices clear the
            ' table and leave it empty.
            Select Case dlgCommonDialogOpen.FilterIndex
                Case 1 ' file dac trung hanh I VA II
                    FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
                    ' The file header holds the network name, read into dong as its whole line (the
                    ' adjustment forms write it so, commas included), then the count of point
                    ' lines and the count of segment lines. The point lines are skipped, and only
                    ' segments fill Bang1.
                    dong = LineInput(1)
                    Input(1, SDiemmax)
                    Input(1, SdongLuoimax)

                    For sdong = 1 To SDiemmax
                        dong = LineInput(1) 'Doc 1 dong trong
                    Next sdong 'tep ket qua.

                    If SdongLuoimax > 0 Then
                        ' This leaves one row beyond the segments.
                        Bang1.RowCount = SdongLuoimax + 1
                    End If

                    ' *.DC lines fill only points, hij and S. The station columns stay empty, so
                    ' the toolbar values apply.
                    For sdong = 1 To SdongLuoimax
                        dong = LineInput(1) 'Đoc 1 dòng từ tệp
                        TachXau(dong) 'Tách thành phần của 1 dòng
                        Bang1.Rows(sdong - 1).HeaderCell.Value = CStr(sdong)
                        Bang1.Rows(sdong - 1).Cells(0).Value = MangXau(0)
                        Bang1.Rows(sdong - 1).Cells(1).Value = MangXau(1)
                        Bang1.Rows(sdong - 1).Cells(2).Value = MangXau(2)
                        Bang1.Rows(sdong - 1).Cells(3).Value = MangXau(3)
                    Next sdong
                    FileClose(1)

                Case 2 ' file du lieu ban chat *.sdc
                    FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
                    dong = LineInput(1)
                    Input(1, SDiemmax)
                    Input(1, SdongLuoimax)

                    For sdong = 1 To SDiemmax
                        dong = LineInput(1) 'Doc 1 dong trong
                    Next sdong 'tep ket qua.

                    If SdongLuoimax > 0 Then
                        Bang1.RowCount = SdongLuoimax + 1
                    End If

                    ' *.SDC lines also carry the three per-segment station columns; a line
                    ' without them (a .sdc of the adjustment forms) leaves them empty.
                    For sdong = 1 To SdongLuoimax
                        dong = LineInput(1) 'Đoc 1 dòng từ tệp
                        TachXau(dong) 'Tách thành phần của 1 dòng
                        Bang1.Rows(sdong - 1).HeaderCell.Value = CStr(sdong)
                        Bang1.Rows(sdong - 1).Cells(0).Value = MangXau(0)
                        Bang1.Rows(sdong - 1).Cells(1).Value = MangXau(1)
                        Bang1.Rows(sdong - 1).Cells(2).Value = MangXau(2)
                        Bang1.Rows(sdong - 1).Cells(3).Value = MangXau(3)
                        Bang1.Rows(sdong - 1).Cells(4).Value = If(UBound(MangXau) >= 4, MangXau(4), Nothing)
                        Bang1.Rows(sdong - 1).Cells(5).Value = If(UBound(MangXau) >= 5, MangXau(5), Nothing)
                        Bang1.Rows(sdong - 1).Cells(6).Value = If(UBound(MangXau) >= 6, MangXau(6), Nothing)
                    Next sdong
                    FileClose(1)

            End Select
            SSTab1.SelectedIndex = 0
        End If
        Exit Sub

LoiDocTep:
        FileClose(1)
        MsgBox("Không đọc được tệp số liệu: " & Err.Description)
    End Sub

    Private Sub Bang1_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles Bang1.RowsAdded

    End Sub

#Region "Tính lưới"

#Region "Tạo trạm đo hạng IV"
    ''' <summary>
    ''' Builds Grid1 for technical-grade levelling by splitting each Bang1 segment into an even
    ''' number of stations. Their height differences (mm) and sight distances (dm) are random but
    ''' sum to the segment values.
    ''' </summary>
    Private Sub TaoTramdoHangIV_KThuat()
        Dim sai_so As Double
        Dim Diem_sau, Diem_truoc As String
        Dim SoCMAX As Integer 'Số ngoài hạn sai hay tối đa
        Dim rnd As New Random
        ndo = 0
        Grid1.Clear()
        For i = 0 To Bang1.RowCount - 1
            ' Rows without both point names and hij are skipped, including the extra row left by
            ' the loader.
            If Bang1.Rows(i).Cells(0).Value <> Nothing And Bang1.Rows(i).Cells(1).Value <> Nothing And Bang1.Rows(i).Cells(2).Value <> Nothing Then

                Diem_sau = Trim(Bang1.Rows(i).Cells(0).Value.ToString)
                Diem_truoc = Trim(Bang1.Rows(i).Cells(1).Value.ToString)

                'QD373: web tinh bang so lieu 1E-3 la lay don vị theo met. nhu vây chênh cao tính ra met. Grid1 và IIDo theo dm
                'trong chương tính toán thì quy ra dm
                Dim KC_sau_truoc_m As Double = CDbl(Bang1.Rows(i).Cells(2).Value) * 1000
                ' S in km becomes dm, 1 km = 10000 dm. hij above is already in mm, matching the
                ' Grid1 headers.
                Dim KC_sau_truoc_dm As Double = CDbl(Bang1.Rows(i).Cells(3).Value) * 10000 'đã ép kc sang dm

                ' Per-row values in columns 4 to 6 (metres) override the toolbar values. The limit
                ' becomes mm, and sight length and amplitude become dm.
                If Bang1.Rows(i).Cells(4).Value <> Nothing Then
                    sai_so = CDbl(Bang1.Rows(i).Cells(4).Value) * 1000
                Else
                    sai_so = Val(Me.tbtxtdhi.Text) * 1000
                End If

                Dim IIDo As Integer 'Biên độ kc mia IIDo
                If Bang1.Rows(i).Cells(5).Value <> Nothing Then
                    IIDo = CDbl(Bang1.Rows(i).Cells(5).Value) * 10
                Else
                    IIDo = CInt((Val(tbtxtSii.Text) * 10))
                End If

                If Bang1.Rows(i).Cells(6).Value <> Nothing Then
                    SoCMAX = (CDbl(Bang1.Rows(i).Cells(6).Value) * 10)
                Else
                    SoCMAX = (Val(Me.tbtxtdSi.Text) * 10)
                End If

                ' Station count is segment length over nominal sight length, rounded by the
                ' Integer conversion. Example: S 1.23 km = 12300 dm, sight 75 m = 750 dm, 16.4
                ' becomes 16.
                Dim nD As Integer = If(IIDo = 0, 0, KC_sau_truoc_dm / IIDo)
                If nD = 0 Then
                    nD = 2
                    IIDo = KC_sau_truoc_dm / 2
                End If
                ' From here nD is always even and at least 2.
                If nD Mod 2 <> 0 Then nD = nD + 1
                Dim soDob As Integer
                soDob = Math.Abs(KC_sau_truoc_m) / nD
                ' If the mean height difference per station would exceed 2500 mm, use one station
                ' per metre of hij instead, made even, and spread the length over them with a 50
                ' dm floor. Example: hij 50 m, S 1.23 km gives 50000/16 = 3125 > 2500, so nD = 50
                ' and IIDo = 12300/50 = 246 dm.
                If Math.Abs(soDob) > 2500 Then
                    nD = (Math.Abs(KC_sau_truoc_m) / 1000)
                    If nD Mod 2 <> 0 Then nD = nD + 1
                    IIDo = KC_sau_truoc_dm / nD
                    If IIDo < 50 Then
                        IIDo = 50
                    End If
                End If

                ' Rows are added before filling. ndo continues from the previous segment, so it
                ' indexes straight into the new block.
                Grid1.RowCount = Grid1.RowCount + nD

                ' VB bounds give nD + 1 elements, and only 0 to nD - 1 are written out.
                Dim MangDouble(nD) As Double 'Tạo mảng chính lệch chiều cao
                ''Gan gia tri ngau nhien bat ky lam chenh lech chieu cao
                Dim SaiSoDo As Double = 0
                For j = 0 To nD - 1
                    ' Random.Next excludes its upper bound, so each raw value lies in [-limit,
                    ' limit) after the Double limit is converted to Integer.
                    MangDouble(j) = rnd.Next(-(sai_so), sai_so)
                    SaiSoDo += (MangDouble(j))
                Next
                'TinhChinh Chenh lech chieu cao giua cac tram do
                Dim SaiSoToanBo_Chinh As Integer
                ' Every station is shifted by the rounded mean gap between the target and the
                ' random sum. Example: target 1500 mm, nD 4, random sum 37 gives 1463/4 = 365.75,
                ' shift 366, new sum 1501, remainder -1.
                SaiSoToanBo_Chinh = ((KC_sau_truoc_m - SaiSoDo) / nD)
                SaiSoDo = 0
                For j = 0 To nD - 1
                    MangDouble(j) = MangDouble(j) + SaiSoToanBo_Chinh
                    SaiSoDo += MangDouble(j)
                Next

                ' Integer rounding of the shift leaves a remainder of at most about nD/2 mm. All
                ' of it goes to the second station so the station height differences add up
                ' exactly to hij in mm. nD is at least 2 here, so that station is written out.
                If KC_sau_truoc_m - SaiSoDo <> 0 Then
                    MangDouble(1) = MangDouble(1) + (KC_sau_truoc_m - SaiSoDo)
                End If

                'Tao mang biên dô
                Dim MangD(nD) As Double
                Dim SaiSo As Double = 0
                For j = 0 To nD - 1
                    ' Each sight distance is the nominal length plus a random offset in [-SoCMAX,
                    ' SoCMAX) dm, then shifted the same way as the height differences.
                    MangD(j) = Val(IIDo + rnd.Next(0 - SoCMAX, SoCMAX))
                    SaiSo += (MangD(j))
                Next

                Dim SaiSoToanBo_Chinh_D As Integer
                SaiSoToanBo_Chinh_D = ((KC_sau_truoc_dm - SaiSo) / nD)
                SaiSo = 0
                For j = 0 To nD - 1
                    MangD(j) = (MangD(j)) + SaiSoToanBo_Chinh_D
                    SaiSo += (MangD(j))
                Next

                ' The remainder goes to the second station so the distances sum to S in dm.
                If KC_sau_truoc_dm - SaiSo <> 0 Then
                    MangD(1) = MangD(1) + (KC_sau_truoc_dm - SaiSo)
                End If

                For j = 0 To nD - 1
                    ndo = ndo + 1
                    ' Shading follows the Bang1 row index, so stations of alternating segments
                    ' share a tint. A skipped row shifts the pattern.
                    If i Mod 2 = 0 Then Grid1.Rows(ndo - 1).DefaultCellStyle.BackColor = Color.LightCyan
                    Grid1.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    ' Column 0 restarts at 1 for each segment, while the row header keeps the
                    ' running count ndo over all segments.
                    Grid1.Rows(ndo - 1).Cells(0).Value = CStr(j + 1)
                    Grid1.Rows(ndo - 1).Cells(1).Value = MangDouble(j)
                    Grid1.Rows(ndo - 1).Cells(2).Value = MangD(j)
                    Grid1.Rows(ndo - 1).Cells(3).Value = Diem_sau & " ==> " & Diem_truoc
                Next j
            End If
        Next i

        SSTab1.SelectedIndex = 1
    End Sub

    Private Sub TaotramdoHangI_II()
        Dim sai_so As Double
        Dim Diem_sau, Diem_truoc As String
        Dim SoCMAX As Integer 'Số ngoài hạn sai hay tối đa
        Dim rnd As New Random
        ndo = 0
        Grid1.Clear()
        For i = 0 To Bang1.RowCount - 1
            If Bang1.Rows(i).Cells(0).Value <> Nothing And Bang1.Rows(i).Cells(1).Value <> Nothing And Bang1.Rows(i).Cells(2).Value <> Nothing Then

                Diem_sau = Trim(Bang1.Rows(i).Cells(0).Value.ToString)
                Diem_truoc = Trim(Bang1.Rows(i).Cells(1).Value.ToString)

                'QD373: web tinh bang so lieu la lay don vị theo met. nhu vây chênh cao tính ra met. Grid1 và IIDo theo dm
                'trong chương tính toán thì quy ra mm do CSDL ghi theo mm (1mm=1e-3m; 1m=1000mm)
                Dim KC_sau_truoc_m As Double = CDbl(Bang1.Rows(i).Cells(2).Value) * 1000 * heso
                ' hij and its limit are scaled by heso, so every height comparison below uses
                ' those scaled units.
                Dim KC_sau_truoc_dm As Double = CDbl((Bang1.Rows(i).Cells(3).Value * 10000)) 'đã ép kc sang dm

                If Bang1.Rows(i).Cells(4).Value <> Nothing Then
                    sai_so = CDbl(Bang1.Rows(i).Cells(4).Value) * 1000 * heso
                Else
                    sai_so = Val(Me.tbtxtdhi.Text) * 1000 * heso
                End If

                Dim IIDo As Integer 'Biên độ kc mia IIDo
                If Bang1.Rows(i).Cells(5).Value <> Nothing Then
                    IIDo = CDbl(Bang1.Rows(i).Cells(5).Value) * 10 'ca lúc nhập dữ liệu và lúc đưa lên Bang1 IIDo đã ép về dm.
                Else
                    IIDo = CInt((Val(tbtxtSii.Text) * 10))
                End If

                If Bang1.Rows(i).Cells(6).Value <> Nothing Then
                    SoCMAX = (CDbl(Bang1.Rows(i).Cells(6).Value) * 10)
                Else
                    SoCMAX = (Val(Me.tbtxtdSi.Text) * 10)
                End If

                Dim nD As Integer = If(IIDo = 0, 0, KC_sau_truoc_dm / IIDo) '(IIDo=Bang1 hay dm)
                ' Without chkSotrammay a short segment may become a single station, and odd counts
                ' are kept.
                If nD = 0 Then
                    If chkSotrammay.Checked = True Then
                        nD = 2
                        IIDo = KC_sau_truoc_dm / 2
                    Else
                        nD = 1
                        IIDo = KC_sau_truoc_dm / 1
                    End If
                End If
                If chkSotrammay.Checked = True Then
                    If nD Mod 2 <> 0 Then nD = nD + 1
                End If

                Dim soDob As Integer ' Khỏang cách tùy theo buồng
                soDob = Math.Abs(KC_sau_truoc_m) / nD

                ' The per-station threshold is (daimia - 500) * heso, in the same scaled units as
                ' soDob.
                Dim DaimiaHeso As Integer = (daimia - 500) * heso '(m.heso=m âm dm
                If Math.Abs(soDob) > DaimiaHeso Then
                    ' Dividing by 1000 * heso turns the scaled value back into hij in metres, so
                    ' this is one station per metre, made even even when chkSotrammay is clear.
                    nD = (Math.Abs(KC_sau_truoc_m) / (1000 * heso)) 'nD=m; heso=m (1000 m)
                    If nD Mod 2 <> 0 Then nD = nD + 1
                    IIDo = KC_sau_truoc_dm / nD
                    If IIDo < 50 Then
                        IIDo = 50
                    End If
                End If

                Grid1.RowCount = Grid1.RowCount + nD

                Dim MangDouble(nD) As Double 'Tạo mảng chính lệch chiều cao
                ''Gan gia tri ngau nhien bat ky lam chenh lech chieu cao
                Dim SaiSoDo As Double = 0
                For j = 0 To nD - 1
                    MangDouble(j) = rnd.Next(-(sai_so), sai_so)
                    SaiSoDo += (MangDouble(j))
                Next
                'TinhChinh Chenh lech chieu cao giua cac tram do
                Dim SaiSoToanBo_Chinh As Integer
                SaiSoToanBo_Chinh = ((KC_sau_truoc_m - SaiSoDo) / nD)
                SaiSoDo = 0
                For j = 0 To nD - 1
                    MangDouble(j) = MangDouble(j) + SaiSoToanBo_Chinh
                    SaiSoDo += MangDouble(j)
                Next

                ' Same rounding and remainder step as the technical-grade generator.
                If KC_sau_truoc_m - SaiSoDo <> 0 Then
                    MangDouble(Math.Min(1, nD - 1)) = MangDouble(Math.Min(1, nD - 1)) + (KC_sau_truoc_m - SaiSoDo)
                End If

                'Tao mang biên dô
                Dim MangD(nD) As Double
                Dim SaiSo As Double = 0
                For j = 0 To nD - 1
                    MangD(j) = Val(IIDo + rnd.Next(0 - SoCMAX, SoCMAX))
                    SaiSo += (MangD(j))
                Next

                Dim SaiSoToanBo_Chinh_D As Integer
                SaiSoToanBo_Chinh_D = ((KC_sau_truoc_dm - SaiSo) / nD)
                SaiSo = 0
                For j = 0 To nD - 1
                    MangD(j) = (MangD(j)) + SaiSoToanBo_Chinh_D
                    SaiSo += (MangD(j))
                Next

                If KC_sau_truoc_dm - SaiSo <> 0 Then
                    MangD(Math.Min(1, nD - 1)) = MangD(Math.Min(1, nD - 1)) + (KC_sau_truoc_dm - SaiSo)
                End If

                For j = 0 To nD - 1
                    ndo = ndo + 1
                    If i Mod 2 = 0 Then Grid1.Rows(ndo - 1).DefaultCellStyle.BackColor = Color.LightCyan
                    Grid1.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Grid1.Rows(ndo - 1).Cells(0).Value = CStr(j + 1)
                    Grid1.Rows(ndo - 1).Cells(1).Value = MangDouble(j)
                    Grid1.Rows(ndo - 1).Cells(2).Value = MangD(j)
                    Grid1.Rows(ndo - 1).Cells(3).Value = Diem_sau & " ==> " & Diem_truoc
                Next j
            End If
        Next i

        SSTab1.SelectedIndex = 1
    End Sub

#End Region
#End Region

End Class
