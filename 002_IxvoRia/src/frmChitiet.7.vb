' Reduces survey observations to X, Y, H coordinates and lets the result be exported as text, from
' the menus and controls of the detail form. Known points come from BangDiemgoc. Bangdiemdo is
' read as blocks: each block opens with a TRAM row naming the station, its orientation and zero
' reading, and the observation rows that follow are laid out according to the checked input style.
' Results go to BangXYH, and the export writes out whatever that grid holds at the time. The
' option and row-entry handlers call Change whenever the style or the row kind changes, and the
' computation resets the form-level point arrays and counters it shares before every run.
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes every row of BangXYH to the chosen file, with cells separated by tabs, no tab after
    ''' the last cell, and CRLF after each row. Under On Error Resume Next a failed write does not
    ''' stop the loops, so the single Err check after FileClose reports any error raised since the
    ''' Err.Clear.
    ''' </summary>
    Public Sub mnuXuattepXYH_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuXuattepXYH.Click
        On Error Resume Next
        With Me.dlgCommonDialogSave
            .Title = "Lưu tệp tin toạ độ XYH "
            .Filter = "Tệp toạ độ XYH (*.DAT)|*.DAT|Tệp toạ độ XYH (*.XYH)|*.XYH"
            .FileName = ""
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        ' Discards errors raised while setting up the dialog, so the final message reflects only
        ' file errors.
        Err.Clear()
        FileOpen(2, Me.dlgCommonDialogSave.FileName, OpenMode.Output)
        For i = 0 To Me.BangXYH.RowCount - 1
            For j = 0 To Me.BangXYH.ColumnCount - 1
                ' An empty cell concatenates as empty text, so it still produces its tab and the
                ' columns stay aligned.
                Print(2, Me.BangXYH.Rows(i).Cells(j).Value & (IIf(j = Me.BangXYH.ColumnCount - 1, "", vbTab)))
            Next j
            Print(2, vbCrLf)
        Next i
        FileClose(2)
        If Err.Number <> 0 Then MsgBox("Không ghi được tệp " & Me.dlgCommonDialogSave.FileName, vbCritical, "Thông báo")

    End Sub
    Private Sub mnuTroGiup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTroGiup.Click
        Dim DH As String

        ' The help file is looked for beside the executable and opened by passing its path to
        ' hh.exe, the Windows HTML Help viewer.
        DH = My.Application.Info.DirectoryPath & "\help.chm"
        System.Diagnostics.Process.Start("hh.exe", DH)

    End Sub

    Private Sub mnuThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThoat.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Each of these check boxes shows or hides its matching combo box.
    ''' </summary>
    Private Sub ChkTendiem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTendiem.CheckedChanged
        Me.CboTendiem.Visible = Me.ChkTendiem.Checked

    End Sub

    Private Sub ChkMadiem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkMadiem.CheckedChanged
        Me.cboMadiem.Visible = Me.ChkMadiem.Checked

    End Sub

    Private Sub ChkDocao_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDocao.CheckedChanged
        Me.cboDocao.Visible = Me.ChkDocao.Checked

    End Sub

    ''' <summary>
    ''' Every option change reruns Change, and the style options below do the same.
    ''' </summary>
    Private Sub OptGocdung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptGocdung.CheckedChanged
        Change()

    End Sub

    Private Sub OptInputStyle2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptInputStyle2.CheckedChanged
        Change()
    End Sub

    Private Sub OptInputStyle3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptInputStyle3.CheckedChanged
        Change()

    End Sub

    Private Sub OptInputStyle4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptInputStyle4.CheckedChanged
        Change()

    End Sub

    ''' <summary>
    ''' Style 5 is the only style that reads the coefficient in txtHesoK, so its label and box are
    ''' enabled only while it is checked. Change runs on both transitions, before disabling or after
    ''' enabling.
    ''' </summary>
    Private Sub OptInputStyle5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptInputStyle5.CheckedChanged
        If Me.OptInputStyle5.Checked = True Then
            Me.lblHeso.Enabled = True
            Me.txtHesoK.Enabled = True
            Change()
        Else
            Change()
            Me.lblHeso.Enabled = False
            Me.txtHesoK.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' A station row is recognized by TRAM in its first cell, and the accented spelling is
    ''' rewritten because the computation compares against TRAM only. Station rows get fixed
    ''' headers, the fifth only if that column exists. Any other row resets the first header and
    ''' leaves the rest to Change.
    ''' </summary>
    Private Sub Bangdiemdo_RowEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bangdiemdo.RowEnter
        If Me.Bangdiemdo.Rows(e.RowIndex).Cells(0).Value = "TRẠM" Then Me.Bangdiemdo.Rows(e.RowIndex).Cells(0).Value = "TRAM"
        If Me.Bangdiemdo.Rows(e.RowIndex).Cells(0).Value = "TRAM" Then
            Me.Bangdiemdo.Columns(0).HeaderCell.Value = "TRẠM MÁY"
            Me.Bangdiemdo.Columns(1).HeaderCell.Value = "TÊN TRẠM"
            Me.Bangdiemdo.Columns(2).HeaderCell.Value = "TÊN HƯỚNG"
            Me.Bangdiemdo.Columns(3).HeaderCell.Value = "GÓC QUY 0"
            If Me.Bangdiemdo.ColumnCount >= 5 Then Me.Bangdiemdo.Columns(4).HeaderCell.Value = "CAO MÁY"
        Else
            Me.Bangdiemdo.Columns(0).HeaderCell.Value = "Tên điểm đo"
            Change()
        End If
    End Sub

    Private Sub mnuTinhXYH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTinhXYH.Click
        Const pi As Double = 3.14159265358979
        Dim g As Integer
        Dim do1 As Integer, p1 As Integer, g1 As Double
        On Error GoTo ErrorHandler
        ' The guard below uses ngoc as it stands after Soluong has run.
        Soluong()
        If ngoc < 1 Then
            MsgBox("Chưa nhập số liệu gốc", vbCritical, "Thông báo")
            Exit Sub
        End If

        ' Both arrays are 1-based. Element 0 stays unused, and each ReDim Preserve adds one slot
        ' just before the new counter index is filled.
        ReDim diem(0)
        ReDim diemtram(0)
        Me.ndiem = 0
        Me.ntram = 0
        Me.ProgressBar1.Visible = True
        Me.ProgressBar1.Maximum = Me.ndo + 1
        Me.ProgressBar1.Value = 0
        ' Appends an empty row, so looking ahead at Rows(i) after the last observation reads a
        ' blank name and ends the block. The row is added only when the last row is not already
        ' blank.
        If Me.Bangdiemdo.Rows(Me.Bangdiemdo.RowCount - 1).Cells(0).Value <> Nothing Then Me.Bangdiemdo.RowCount = Me.Bangdiemdo.RowCount + 1
        ' Known points fill diem(1..ngoc) from the name, X, Y, H and optional code columns. A
        ' blank name fails on ToString and ends in the error handler.
        For i = 1 To Me.ngoc
            Me.ndiem = Me.ndiem + 1
            ReDim Preserve Me.diem(UBound(Me.diem) + 1)
            Me.diem(i).Ten = Trim(Me.BangDiemgoc.Rows(i - 1).Cells(0).Value.ToString)
            Me.diem(i).X = Val((Me.BangDiemgoc.Rows(i - 1).Cells(1).Value))
            Me.diem(i).Y = Val((Me.BangDiemgoc.Rows(i - 1).Cells(2).Value))
            Me.diem(i).H = Val((Me.BangDiemgoc.Rows(i - 1).Cells(3).Value))
            If Me.BangDiemgoc.Rows(i - 1).Cells(4).Value <> Nothing Then Me.diem(i).ma = Trim(Me.BangDiemgoc.Rows(i - 1).Cells(4).Value.ToString)
        Next i
        ' g follows the checked style: 1 is slope distance with a vertical angle, 2 is horizontal
        ' distance with a vertical angle, 3 is distance with a height difference, 4 is distance
        ' only, and 5 is stadia readings scaled by K.
        If OptInputStyle1.Checked Then g = 1
        If OptInputStyle2.Checked Then g = 2
        If OptInputStyle3.Checked Then g = 3
        If OptInputStyle4.Checked Then g = 4
        If OptInputStyle5.Checked Then g = 5
        i = 1
        ' The first observation row must be a TRAM row. Otherwise the outer loop never runs and
        ' only the known points are listed.
        Me.Tendiem = Trim(Me.Bangdiemdo.Rows(i - 1).Cells(0).Value.ToString)
        Do While (UCase(Trim(Me.Tendiem)) = "TRAM")
            Dim iTram As Integer, iDH As Integer
            iTram = 0
            iDH = 0
            Me.Tentram = Trim(Me.Bangdiemdo.Rows(i - 1).Cells(1).Value.ToString)
            Me.TenDH = Trim(Me.Bangdiemdo.Rows(i - 1).Cells(2).Value.ToString)
            ' The search covers every point so far, including points computed in earlier blocks,
            ' so a computed point can serve as a station. The first exact, case-sensitive name
            ' match wins.
            For Me.j = 1 To Me.ndiem
                If Me.diem(Me.j).Ten = Me.Tentram Then
                    iTram = Me.j
                    Exit For
                End If
            Next Me.j
            If iTram = 0 Then
                MsgBox("Điểm đặt máy " & Trim(Me.Tentram) & " chưa có toạ độ", vbCritical, Me.Text)
                Me.Bangdiemdo.CurrentCell = Me.Bangdiemdo(1, i - 1)
                Me.SSTab1.SelectedIndex = 0
                Exit Sub
            End If
            Me.ntram = Me.ntram + 1
            ' diemtram receives each station followed by its orientation point. It is filled here
            ' but not read in this method.
            ReDim Preserve Me.diemtram(UBound(Me.diemtram) + 1)
            Me.diemtram(Me.ntram) = Me.diem(iTram)
            '--------------------------------------------------------------------------------
            If mdString.gLeft(Me.TenDH, 1) <> "*" Then
                For Me.j = 1 To Me.ndiem
                    If Me.diem(Me.j).Ten = Me.TenDH Then
                        iDH = Me.j
                        Exit For
                    End If
                Next Me.j
                If iDH = 0 Then
                    MsgBox("Điểm định hướng " & Trim(Me.TenDH) & " chưa có toạ độ", vbCritical, Me.Text)
                    Me.Bangdiemdo.CurrentCell = Me.Bangdiemdo(2, i - 1)
                    Me.SSTab1.SelectedIndex = 0
                    Exit Sub
                End If
                Me.ntram = Me.ntram + 1
                ReDim Preserve Me.diemtram(UBound(Me.diemtram) + 1)
                Me.diemtram(Me.ntram) = Me.diem(iDH)

                ' Positions below use cos for X and sin for Y, so azimuths are measured from the X
                ' axis.
                Me.DX = Me.diem(iDH).X - Me.diem(iTram).X
                Me.DY = Me.diem(iDH).Y - Me.diem(iTram).Y
                Me.al = mdTopo.alfa(Me.DX, Me.DY)

            Else
                'Nếu tên đường định hướng nhập dạng *d.p hoặc *d.pp thì tính góc định hướng theo công thức
                '--------------------------------------------------------------------------------
                Me.Xau = Mid(Me.TenDH, 2, Len(Me.TenDH))
                Me.Xau = Me.Xau & IIf(InStr(1, Me.Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
                Me.ii = InStr(1, Me.Xau, ".", CompareMethod.Text)
                ' d.mmss parsing: "123.4530" gives 123 + 45/60 + 30/3600 = 123.758333 degrees.
                ' Zeros are padded on, so "123.5" reads as 50 minutes and "123" as 123 degrees.
                do1 = Val(Mid(Me.Xau, 1, Me.ii))
                p1 = Val(Mid(Me.Xau, Me.ii + 1, 2))
                g1 = Val(Mid(Me.Xau, Me.ii + 3, 2))
                Me.al = (do1 + p1 / 60 + g1 / 3600) * pi / 180
                '--------------------------------------------------------------------------------
                Me.ntram = Me.ntram + 1
                ReDim Preserve Me.diemtram(UBound(Me.diemtram) + 1)
                ' A substitute orientation point is placed 100 units from the station along the
                ' given azimuth. For example, an azimuth of 90° keeps X and adds 100 to Y.
                Me.diemtram(Me.ntram).Ten = Me.TenDH
                Me.diemtram(Me.ntram).X = Me.diem(iTram).X + 100 * Cos(Me.al)
                Me.diemtram(Me.ntram).Y = Me.diem(iTram).Y + 100 * Sin(Me.al)
            End If
            '--------------------------------------------------------------------------------
            If Me.OptDegMiSe.Checked Then
                Me.Xau = Trim(CStr(Me.Bangdiemdo.Rows(i - 1).Cells(3).Value))
                Me.Xau = Me.Xau & IIf(InStr(1, Me.Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
                Me.ii = InStr(1, Me.Xau, ".", CompareMethod.Text)
                do1 = Val(Mid(Me.Xau, 1, Me.ii))
                p1 = Val(Mid(Me.Xau, Me.ii + 1, 2))
                g1 = Val(Mid(Me.Xau, Me.ii + 3, 2))
                Me.Gquy0 = (do1 + p1 / 60 + g1 / 3600) * pi / 180
            Else
                Me.Gquy0 = Val((Me.Bangdiemdo.Rows(i - 1).Cells(3).Value)) * pi / 180
            End If
            ' In style 4 the instrument height is not read, and Cmay keeps its earlier value;
            ' style 4 computes no height.
            If Me.OptInputStyle4.Checked = False Then
                Me.Cmay = Val((Me.Bangdiemdo.Rows(i - 1).Cells(4).Value))
            End If
            ' Trim of an empty cell gives an empty string, so the block ends at the blank row
            ' appended above or at the next TRAM row.
            Me.Tendiem = Trim(Me.Bangdiemdo.Rows(i).Cells(0).Value)
            Do While ((UCase(Trim(Tendiem)) <> "TRAM") And (Trim(Me.Tendiem) <> ""))
                ' i advances before any read, so inside the loop Rows(i - 1) is the current
                ' observation and Rows(i) is the next row.
                i = i + 1
                Me.ProgressBar1.Value = i
                Me.ndiem = Me.ndiem + 1
                ' The new element starts with zero X, Y and H and no code, and style 4 leaves H at
                ' zero.
                ReDim Preserve Me.diem(UBound(Me.diem) + 1)
                Me.diem(Me.ndiem).Ten = Me.Tendiem
                If g > 4 Then GoTo Tiep2
                Me.Kcach = Val((Me.Bangdiemdo.Rows(i - 1).Cells(1).Value))
                If Me.OptDegMiSe.Checked Then
                    Me.Xau = Trim(CStr(Me.Bangdiemdo.Rows(i - 1).Cells(2).Value))
                    Me.Xau = Me.Xau & IIf(InStr(1, Me.Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
                    Me.ii = InStr(1, Me.Xau, ".", CompareMethod.Text)
                    do1 = Val(Mid(Me.Xau, 1, Me.ii))
                    p1 = Val(Mid(Me.Xau, Me.ii + 1, 2))
                    g1 = Val(Mid(Me.Xau, Me.ii + 3, 2))
                    Me.Gbang = (do1 + p1 / 60 + g1 / 3600) * pi / 180
                Else
                    Me.Gbang = Val((Me.Bangdiemdo.Rows(i - 1).Cells(2).Value)) * pi / 180
                End If
                ' The reading becomes an angle from the orientation direction, with 2π added once
                ' if it is negative, and then al turns it into an azimuth. For example, a reading
                ' of 30° with Gquy0 of 350° gives -320°, then 40°, and with al of 100° the azimuth
                ' is 140°.
                Me.Gbang = Me.Gbang - Me.Gquy0
                If Me.Gbang < 0 Then
                    Me.Gbang = Me.Gbang + 2 * pi
                End If
                Me.Gbang = Me.Gbang + Me.al
                If g > 2 Then GoTo Tiep1
                If Me.OptDegMiSe.Checked Then
                    Me.Xau = Trim(CStr(Me.Bangdiemdo.Rows(i - 1).Cells(3).Value))
                    Me.Xau = Me.Xau & IIf(InStr(1, Me.Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
                    Me.ii = InStr(1, Me.Xau, ".", CompareMethod.Text)
                    do1 = Val(Mid(Me.Xau, 1, Me.ii))
                    p1 = Val(Mid(Me.Xau, Me.ii + 1, 2))
                    g1 = Val(Mid(Me.Xau, Me.ii + 3, 2))
                    Me.Gdung = (do1 + p1 / 60 + g1 / 3600) * pi / 180
                Else
                    Me.Gdung = Val((Me.Bangdiemdo.Rows(i - 1).Cells(3).Value)) * pi / 180
                End If

                ' A zenith angle becomes an elevation, so 85° becomes 5°.
                If Me.OptGocthiendinh.Checked Then Me.Gdung = pi / 2 - Me.Gdung
                Me.Ctieu = Val((Me.Bangdiemdo.Rows(i - 1).Cells(4).Value))
                If Me.Bangdiemdo.Rows(i - 1).Cells(5).Value <> Nothing Then Me.diem(Me.ndiem).ma = Me.Bangdiemdo.Rows(i - 1).Cells(5).Value.ToString
                ' Style 1 reduces the slope distance to horizontal. For 100 at 5°, the horizontal
                ' distance is 99.619 and the rise is 8.716, so H is the station H plus 8.716 plus
                ' instrument height minus target height.
                If g = 1 Then
                    Me.Kcach = Me.Kcach * Cos(Me.Gdung)
                    Me.diem(Me.ndiem).X = Me.diem(iTram).X + Me.Kcach * Cos(Me.Gbang)
                    Me.diem(Me.ndiem).Y = Me.diem(iTram).Y + Me.Kcach * Sin(Me.Gbang)
                    Me.diem(Me.ndiem).H = Me.diem(iTram).H + Me.Kcach * Tan(Me.Gdung) + Me.Cmay - Me.Ctieu
                End If
                ' Style 2 takes column 1 as a horizontal distance already.
                If g = 2 Then
                    Me.diem(Me.ndiem).X = Me.diem(iTram).X + Me.Kcach * Cos(Me.Gbang)
                    Me.diem(Me.ndiem).Y = Me.diem(iTram).Y + Me.Kcach * Sin(Me.Gbang)
                    Me.diem(Me.ndiem).H = Me.diem(iTram).H + Me.Kcach * Tan(Me.Gdung) + Me.Cmay - Me.Ctieu
                End If
Tiep1:
                ' Style 3 reads column 3 as a height difference, not an angle, so H is the station
                ' H plus instrument height plus VD minus target height.
                If g = 3 Then
                    Me.VD = Val((Me.Bangdiemdo.Rows(i - 1).Cells(3).Value))
                    Me.Ctieu = Val((Me.Bangdiemdo.Rows(i - 1).Cells(4).Value))
                    Me.diem(Me.ndiem).X = Me.diem(iTram).X + Me.Kcach * Cos(Me.Gbang)
                    Me.diem(Me.ndiem).Y = Me.diem(iTram).Y + Me.Kcach * Sin(Me.Gbang)
                    Me.diem(Me.ndiem).H = Me.diem(iTram).H + Me.Cmay + Me.VD - Me.Ctieu

                    If Me.Bangdiemdo.Rows(i - 1).Cells(5).Value <> Nothing Then Me.diem(Me.ndiem).ma = Me.Bangdiemdo.Rows(i - 1).Cells(5).Value.ToString
                End If
                ' Style 4 gives plan position only.
                If g = 4 Then   'Nếu không nhập góc đứng and cao máy miniprism
                    Me.diem(Me.ndiem).X = Me.diem(iTram).X + Me.Kcach * Cos(Me.Gbang)
                    Me.diem(Me.ndiem).Y = Me.diem(iTram).Y + Me.Kcach * Sin(Me.Gbang)
                End If
Tiep2:
                If g > 4 Then
                    ' The stadia distance is twice the difference between columns 1 and 2, times
                    ' K, and column 2 also serves as the target height. For example, 1.500 and
                    ' 1.250 with K of 100 give 50.
                    Me.Kcach = 2 * (Val(Me.Bangdiemdo.Rows(i - 1).Cells(1).Value) - Val(Me.Bangdiemdo.Rows(i - 1).Cells(2).Value)) * Val(Me.txtHesoK.Text)
                    Me.Ctieu = Val((Me.Bangdiemdo.Rows(i - 1).Cells(2).Value))
                    If Me.Bangdiemdo.Rows(i - 1).Cells(5).Value <> Nothing Then Me.diem(Me.ndiem).ma = Me.Bangdiemdo.Rows(i - 1).Cells(5).Value.ToString
                    If Me.OptDegMiSe.Checked Then
                        Me.Xau = Trim(CStr(Me.Bangdiemdo.Rows(i - 1).Cells(3).Value))
                        Me.Xau = Me.Xau & IIf(InStr(1, Me.Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
                        Me.ii = InStr(1, Me.Xau, ".", CompareMethod.Text)
                        do1 = Val(Mid(Me.Xau, 1, Me.ii))
                        p1 = Val(Mid(Me.Xau, Me.ii + 1, 2))
                        g1 = Val(Mid(Me.Xau, Me.ii + 3, 2))
                        Me.Gbang = (do1 + p1 / 60 + g1 / 3600) * pi / 180
                    Else
                        Me.Gbang = Val((Me.Bangdiemdo.Rows(i - 1).Cells(3).Value)) * pi / 180
                    End If
                    ' The column 3 reading is added to al as it is, with no Gquy0 subtraction in
                    ' this style.
                    Me.Gbang = Me.Gbang + Me.al
                    If Me.OptDegMiSe.Checked Then
                        Me.Xau = Trim(CStr(Me.Bangdiemdo.Rows(i - 1).Cells(4).Value))
                        Me.Xau = Me.Xau & IIf(InStr(1, Me.Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
                        Me.ii = InStr(1, Me.Xau, ".", CompareMethod.Text)
                        do1 = Val(Mid(Me.Xau, 1, Me.ii))
                        p1 = Val(Mid(Me.Xau, Me.ii + 1, 2))
                        g1 = Val(Mid(Me.Xau, Me.ii + 3, 2))
                        Me.Gdung = (do1 + p1 / 60 + g1 / 3600) * pi / 180
                    Else
                        Me.Gdung = Val((Me.Bangdiemdo.Rows(i - 1).Cells(4).Value)) * pi / 180
                    End If
                    If Me.OptGocthiendinh.Checked Then Me.Gdung = pi / 2 - Me.Gdung

                    If g = 5 Then
                        ' Multiplying by cos²v gives the horizontal distance. For 50 at 10°, that
                        ' is 48.492, and the rise is 8.550.
                        Me.Kcach = Me.Kcach * Cos(Me.Gdung) * Cos(Me.Gdung)
                        Me.diem(Me.ndiem).X = Me.diem(iTram).X + Me.Kcach * Cos(Me.Gbang)
                        Me.diem(Me.ndiem).Y = Me.diem(iTram).Y + Me.Kcach * Sin(Me.Gbang)
                        Me.diem(Me.ndiem).H = Me.diem(iTram).H + Me.Kcach * Tan(Me.Gdung) + Me.Cmay - Me.Ctieu
                    End If

                End If
                ' The next row's name is read with a null check, and a blank cell ends the block.
                If Me.Bangdiemdo.Rows(i).Cells(0).Value <> Nothing Then
                    Me.Tendiem = Trim(Me.Bangdiemdo.Rows(i).Cells(0).Value.ToString)
                Else
                    Me.Tendiem = ""
                End If
            Loop
            ' Steps i past the row that ended the block, so a TRAM row there becomes Rows(i - 1)
            ' for the next station.
            i = i + 1
            Me.ProgressBar1.Value = i
        Loop
        Me.ProgressBar1.Visible = False
        ' Known points are listed first, then computed points in observation order, with
        ' coordinates to three decimals.
        Me.BangXYH.RowCount = Me.ndiem + 1
        For i = 1 To Me.ndiem

            Me.BangXYH.Rows(i - 1).HeaderCell.Value = CStr(i)
            Me.BangXYH.Rows(i - 1).Cells(0).Value = Me.diem(i).Ten
            Me.BangXYH.Rows(i - 1).Cells(1).Value = Format(Me.diem(i).X, "0.000")
            Me.BangXYH.Rows(i - 1).Cells(2).Value = Format(Me.diem(i).Y, "0.000")
            Me.BangXYH.Rows(i - 1).Cells(3).Value = Format(Me.diem(i).H, "0.000")
            Me.BangXYH.Rows(i - 1).Cells(4).Value = Me.diem(i).ma
        Next i
        Me.SSTab1.SelectedIndex = 1   'set sstab interface
        Exit Sub
' Any runtime error, including a blank required cell, ends here. BangXYH is filled only after the
' loops finish, so it keeps its previous contents.
ErrorHandler:
        Me.ProgressBar1.Visible = False
        MsgBox("Có lỗi trong tính toán, đề nghị xem lại các thông số đã chọn", vbInformation, "Thông báo")
    End Sub

End Class
