' Handles menu and combo-box events on a form that shows point coordinates in the grid Table1.
' Opening a file shows a dialog and passes the chosen path to OpenFileCoordinate. Saving writes
' the grid rows to a text file, with the text of cboHecu as the first line. Changes to either
' combo box and the convert menu all end in Command1_Click. The names of files that are opened or
' saved are added to mruList.
Imports System.Diagnostics.CodeAnalysis
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Drawing.SystemColors
Imports Microsoft.VisualBasic.FileIO
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds one string and six Double values; as a structure it is copied by value when assigned
    ''' or passed ByVal.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim B As Double
        Dim L As Double
        Dim H As Double
    End Structure

    ''' <summary>
    ''' cboHecu_SelectedIndexChanged runs before Command1_Click, so any state it updates is already
    ''' in place when Command1_Click runs.
    ''' </summary>
    Private Sub cboHemoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHemoi.SelectedIndexChanged
        cboHecu_SelectedIndexChanged(sender, e)
        Command1_Click(sender, e)
    End Sub
    Private Sub CboMuichieumoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboMuichieumoi.SelectedIndexChanged
        Command1_Click(sender, e)
    End Sub
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        ' Any error from Clear is skipped without a message, so New never fails visibly.
        On Error Resume Next
        Table1.Clear()
    End Sub

    Private Sub mnuOpenFile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenFile.ButtonClick
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu (*.BL,*.BLH,*.XY,*.XYH)|*.BL;*.BLH;*.XY;*.XYH|(*.BL)|*.BL|(*.BLH)|*.BLH|(*.XY)|*.XY|(*.XYH)|*.XYH|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Clearing FileName before ShowDialog means a cancelled dialog leaves it empty, so the
            ' check below skips loading and the MRU update.
            .FileName = ""
            .ShowDialog()
        End With

        If DlgCommonDialogOpen.FileName <> "" Then
            OpenFileCoordinate(DlgCommonDialogOpen.FileName)
            mruList.AddItem(DlgCommonDialogOpen.FileName)
            Me.Text = "TỆP TỌA ĐỘ ĐIỂM TÌNH CHUYỂN " & DlgCommonDialogOpen.FileName
        End If
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
    <SuppressMessage("Microsoft.Security", "CA2122")>
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim sChmFile As String
        sChmFile = My.Application.Info.DirectoryPath & "\help.chm"
        ' The help file is looked for in the application's own directory and opened by passing its
        ' path to hh.exe.
        System.Diagnostics.Process.Start("hh.exe", sChmFile)
    End Sub

    <SuppressMessage("Microsoft.Security", "CA2122")>
    Private Sub mnuSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveFile.Click
        ' Any run-time error in the save is skipped and the next statement runs; Err is checked
        ' after opening the file and again after closing it.
        On Error Resume Next
        Dim szText, szFile As String
        szText = ""
        szFile = ""
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.BL,*.BLH,*.XY,*.XYH)|*.BL;*.BLH;*.XY;*.XYH|(*.BL)|*.BL|(*.BLH)|*.BLH|(*.XY)|*.XY|(*.XYH)|*.XYH|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Reset for the same reason as in the open handler: a cancelled dialog leaves the name
            ' empty and the sub exits.
            .FileName = ""
            .ShowDialog()
        End With
        If DlgCommonDialogSave.FileName = "" Then Exit Sub
        ' Output mode creates the file or truncates an existing one. File number 1 is fixed, so
        ' this assumes no other file is open under that number.
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Exit Sub
        End If
        mruList.AddItem(DlgCommonDialogSave.FileName)
        ' The branch is chosen by an exact match on the combo text. Text that matches no case
        ' writes neither a header nor rows, which leaves an empty file. With zero rows, only the
        ' header line is written.
        Select Case cboHecu.Text
            Case "WGS84 (XY)"
                PrintLine(1, cboHecu.Text)
                ' The XY and BL systems write cells 0 to 2. Each argument of PrintLine goes into
                ' the next print zone on the same line, so a row holding P1, 10 and 20 becomes one
                ' line with three zoned fields.
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next i

            Case "WGS84 (BL)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next i
            Case "VN2000 (XY)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next i

            Case "VN2000 (BL)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next i
            Case "WGS84 (XYH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    ' The XYH and BLH systems write one more cell, cells 0 to 3.
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next i
            Case "WGS84 (BLH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next i
            Case "VN2000 (XYH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next i
            Case "VN2000 (BLH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next i
        End Select
        ' Under Resume Next, the close is reached even after a failed write, so an error still
        ' held in Err is reported afterwards.
        FileClose(1)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub
    Private Sub mnuConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConvert.Click
        ' Convert does the same work as changing either combo box.
        Command1_Click(sender, e)
    End Sub
End Class
