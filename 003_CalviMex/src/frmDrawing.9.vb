' Writes the in-memory TIN model to a text file chosen by the user, and raises two other forms
' from menu commands. The save writes each point as its index followed by X, Y and Z, then each
' triangle's d1, d2 and d3, one record per line.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing


Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form
#Region "ĐIỂM"

#End Region

#Region "MENU FILE"
    Private Sub mnuLuuMoHinhFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLuuMoHinhFile.Click
        On Error GoTo LoiLuuTep
        With dlgCommonDialogSave
            .Title = "Lưu tệp tin mô hình TIN"
            .Filter = "Tệp mô hình TIN (*.tin)|*.tin|Tệp văn bản TXT(*.TXT)|*.TXT"
            .FileName = ""
            .FilterIndex = 1
            ' Cancelling exits before any file is opened.
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
        For i = 1 To tPoints
            PrintLine(1, i, dinh(i).X, dinh(i).Y, dinh(i).Z)
        Next
        For i = 1 To ntri
            PrintLine(1, Tgiac(i).d1, Tgiac(i).d2, Tgiac(i).d3)
        Next
        FileClose(1)
        Exit Sub
LoiLuuTep:
        ' Closes file number 1 even after a failure partway through writing, so that number is
        ' free for the next save.
        FileClose(1)
        MsgBox("Không lưu được tệp tin: " & Err.Description, MsgBoxStyle.Critical)
    End Sub
#End Region

#Region "MENU BĂNG ĐỊA CHÍNH"


#End Region

#Region "MENU CHUYỂN ĐỔI"

    Private Sub mnuChuyendoiMC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChuyendoi.Click
        ' A minimized form is only restored. Otherwise it is shown and briefly set topmost, which
        ' brings it in front of other windows without keeping it there.
        If frmCDTDBV.WindowState = FormWindowState.Minimized Then
            frmCDTDBV.WindowState = FormWindowState.Normal
        Else
            frmCDTDBV.Show()
            frmCDTDBV.TopMost = True
            frmCDTDBV.TopMost = False
        End If
    End Sub

#End Region

    Private Sub mnuRaidiem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRaidiem.Click
        ' Uses the same restore-or-raise steps as the conversion menu, for frmFFFL.
        If frmFFFL.WindowState = FormWindowState.Minimized Then
            frmFFFL.WindowState = FormWindowState.Normal
        Else
            frmFFFL.Show()
            frmFFFL.TopMost = True
            frmFFFL.TopMost = False
        End If

    End Sub

End Class
