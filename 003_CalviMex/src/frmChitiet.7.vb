' Event handlers for the form's menus, check boxes and option buttons. Picking a recent file sends
' it to a loader chosen by its extension. Three save commands each write one grid as tab-separated
' text through file number 2. The help command launches the compiled help viewer. The check boxes
' show or hide their matching combo boxes. The input-style option buttons all call Change, and
' style 5 also enables the coefficient input.
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The extension goes into sFile rather than a local, so it stays set after this call. UCase
    ''' makes the match case-insensitive, so "a.gsi" selects the ".GSI" branch. An unknown extension
    ''' matches no case and nothing is opened.
    ''' </summary>
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        sFile = System.IO.Path.GetExtension(mruPath)
        Select Case UCase(sFile)
            Case ".SLD" 'LaGeo
                OpenFileSLD(mruPath)
            ' ".SL" shares the SLD loader.
            Case ".SL" 'Nikon
                OpenFileSLD(mruPath)
            Case ".GSI"
                OpenFileGSI(mruPath)
                ' Only the GSI branch gives focus back to the form after loading.
                Me.Select()
            Case ".IDX" 'Trimble
                OpenFileIDX(mruPath)
            Case ".RAW" 'Topcon
                OpenFileRAW(mruPath)
            Case ".SDR" 'SDR35-SOUTH
                OpenFileSDR(mruPath)
            Case ".GT6" 'M5
                OpenFileGT6(mruPath)
            Case ".TOP" 'M3
                OpenFileTOP(mruPath)
        End Select
    End Sub
    Public Sub mnuGhisolieugocratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGhisolieugocratep.Click
        ' The dialog result is ignored. On cancel, FileName keeps the empty string set below, so
        ' FileOpen and every Print fail. Resume Next skips those errors, and the closing check
        ' stays silent because the name is empty.
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin số liệu gốc "
            .Filter = "Tệp số liệu gốc (*.SLG)|*.SLG|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"

            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' File number 2 is used by all three save handlers, so each must close it before another
        ' handler runs.
        FileOpen(2, dlgCommonDialogSave.FileName, OpenMode.Output)
        For i = 0 To BangDiemgoc.RowCount - 1
            For j = 0 To BangDiemgoc.ColumnCount - 1
                ' Print adds no newline. A tab follows every cell except the last, so a row of
                ' cells a, b and c becomes "a<tab>b<tab>c", and the next Print ends the line.
                Print(2, BangDiemgoc.Rows(i).Cells(j).Value & IIf(j = BangDiemgoc.ColumnCount - 1, "", vbTab))
            Next j
            Print(2, vbCrLf)
        Next i
        FileClose(2)
        ' A write error is shown only when the user actually picked a file name.
        If Err.Number <> 0 AndAlso dlgCommonDialogSave.FileName <> "" Then MsgBox("Không ghi được tệp: " & Err.Description)
    End Sub

    ''' <summary>
    ''' This works the same way as the original-data save, but it writes Bangdiemdo and offers *.SL
    ''' first.
    ''' </summary>
    Public Sub mnuGhisolieudoratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGhisolieudoratep.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin số liệu đo "
            .Filter = "Tệp số liệu gốc (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"

            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        FileOpen(2, dlgCommonDialogSave.FileName, OpenMode.Output)
        For i = 0 To Bangdiemdo.RowCount - 1
            For j = 0 To Bangdiemdo.ColumnCount - 1
                Print(2, Bangdiemdo.Rows(i).Cells(j).Value & IIf(j = Bangdiemdo.ColumnCount - 1, "", vbTab))
            Next j
            Print(2, vbCrLf)
        Next i
        FileClose(2)
        If Err.Number <> 0 AndAlso dlgCommonDialogSave.FileName <> "" Then MsgBox("Không ghi được tệp: " & Err.Description)
    End Sub
    Public Sub mnuXuattepXYH_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuXuattepXYH.Click
        On Error Resume Next
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin toạ độ XYH "
            .Filter = "Tệp toạ độ XYH (*.DAT)|*.DAT|Tệp toạ độ XYH (*.XYH)|*.XYH"
            .FileName = ""
            .FilterIndex = 1
            ' Unlike the two save handlers above, this one leaves on cancel, so no empty-name
            ' check is needed later.
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        ' This clears any error raised while setting up the dialog, so the message below reflects
        ' only the write.
        Err.Clear()
        FileOpen(2, dlgCommonDialogSave.FileName, OpenMode.Output)
        For i = 0 To BangXYH.RowCount - 1
            For j = 0 To BangXYH.ColumnCount - 1
                Print(2, BangXYH.Rows(i).Cells(j).Value & IIf(j = BangXYH.ColumnCount - 1, "", vbTab))
            Next j
            Print(2, vbCrLf)
        Next i
        FileClose(2)
        If Err.Number <> 0 Then MsgBox("Không ghi được tệp " & dlgCommonDialogSave.FileName, vbCritical, "Thông báo")
    End Sub

    Private Sub mnuTroGiup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTroGiup.Click
        ' The help file is looked up next to the executable. This handler has no error trap, so a
        ' failed launch raises an exception.
        Dim helpFile As String = My.Application.Info.DirectoryPath & "\help.chm"
        System.Diagnostics.Process.Start("hh.exe", helpFile)
    End Sub

    Private Sub mnuThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThoat.Click
        Me.Close()
    End Sub

    Private Sub ChkTendiem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkTendiem.CheckedChanged
        CboTendiem.Visible = ChkTendiem.Checked
    End Sub

    Private Sub ChkMadiem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkMadiem.CheckedChanged
        cboMadiem.Visible = ChkMadiem.Checked
    End Sub

    Private Sub ChkDocao_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDocao.CheckedChanged
        cboDocao.Visible = ChkDocao.Checked
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the button being cleared and the one being set, so switching
    ''' options runs Change twice.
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
    Private Sub OptInputStyle5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptInputStyle5.CheckedChanged
        ' When style 5 is checked, the coefficient controls are enabled before Change runs. When
        ' it is unchecked, Change runs while they are still enabled and they are disabled
        ' afterward.
        If OptInputStyle5.Checked Then
            lblHeso.Enabled = True
            txtHesoK.Enabled = True
            Change()
        Else
            Change()
            lblHeso.Enabled = False
            txtHesoK.Enabled = False

        End If
    End Sub

End Class
