' Handles the file and grid work of the height-network adjustment window: opening a data file by
' dialog or from the recent-files list, saving the grids back to a text file, opening help,
' closing the form, and reformatting values typed into the second grid. Both ways of opening pass
' the path to OpenFileDC and set the same window title. Saving writes Bang1, Bang2 and Bang3 in
' that order and relies on Soluong setting the counts ng and ndo first. The edit handler formats
' numbers using the pattern in cboDCX and the route option.
Imports System.IO
Imports System.Media
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports CalviMex.CMRmedia.MRUMenu
Imports System.Data

Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form

    Private Structure Point
        Dim ten As String
        Dim ma As Short
        Dim H As Double
    End Structure

    Private Structure TridoChenhCao
        Dim ds As String
        Dim dt As String
        Dim hi As Double  'Do chenh cao dot do i trung binh giua 2 tram do lien tiep phia dau
        Dim sn As Double  'so cap nivo moi tram
    End Structure
    ''' <summary>
    ''' Every reading field here is a Short, so stored values must fit in -32768 to 32767; only
    ''' Chenhcao can hold a fractional value.
    ''' </summary>
    Private Structure Tramdo
        Dim ChitrenT As Short
        Dim ChiduoiT As Short

        Dim ChitrenS As Short
        Dim ChiduoiS As Short
        Dim KcachS As Short
        Dim KcachT As Short

        Dim ChenhKC As Short
        Dim TongChenhKC As Short

        Dim ChigiuaTden As Short
        Dim ChigiuaTdo As Short

        Dim ChigiuaSden As Short
        Dim ChigiuaSdo As Short
        Dim Ks As Short
        Dim Kt As Short
        Dim Ks_t As Short
        Dim Chenhcao As Single   'So tu den Chenhcao tinh = met
        'So tu 5 den 13 tinh = mim   10mm = 1cm

    End Structure


#Region "Khai bao luoi do cao"

    Private Sub tbOpenFile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOpenFile.ButtonClick
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu độ cao (*.DC)|*.DC|Tệp số liệu (*.sdc)|*.sdc|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1    'Loc tep khi mo
            ' Cancelling leaves before anything is loaded or added to the recent list.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        If DlgCommonDialogOpen.FileName <> "" Then

            Call OpenFileDC(DlgCommonDialogOpen.FileName)
            mruList.AddItem(DlgCommonDialogOpen.FileName)

            Me.Text = "BÌNH SAI LƯỚI ĐỘ CAO " & DlgCommonDialogOpen.FileName
        End If
    End Sub

    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        ' Any failure inside OpenFileDC is ignored, so the title below still changes to the
        ' clicked path even if loading failed.
        On Error Resume Next
        Call OpenFileDC(mruPath)

        Me.Text = "BÌNH SAI LƯỚI ĐỘ CAO " & mruPath
        Me.Select()

    End Sub

    Private Sub tbSaveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSaveFile.Click
        ' Any error stops the save, closes the file and is reported to the user.
        On Error GoTo SaveError
        Dim filesave As String
        Dim Filecon As String
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.dc)|*.dc|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' The dialog's result is not checked, so clearing the name first lets the empty-name
            ' test below detect a cancel.
            .FileName = ""
            .ShowDialog()
        End With
        If DlgCommonDialogSave.FileName = "" Then Exit Sub

        ' Soluong runs first because the loops below take their row counts from ng and ndo, not
        ' from the grids.
        Call Soluong()
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        mruList.AddItem(DlgCommonDialogSave.FileName)
        filesave = txttenluoi.Text
        ' The file holds the network name, then the two counts, then one line per Bang1 row, one
        ' per Bang2 row, and one line per Bang3 column.
        PrintLine(1, filesave)
        PrintLine(1, ng & " " & ndo)
        For i = 1 To ng
            ' With several arguments, PrintLine separates the values into print zones rather than
            ' with single spaces.
            PrintLine(1, Bang1.Rows(i - 1).Cells(0).Value.ToString, Bang1.Rows(i - 1).Cells(1).Value.ToString)
        Next i

        For i = 1 To ndo
            PrintLine(1, Bang2.Rows(i - 1).Cells(0).Value.ToString, Bang2.Rows(i - 1).Cells(1).Value, Bang2.Rows(i - 1).Cells(2).Value.ToString, Bang2.Rows(i - 1).Cells(3).Value.ToString)
        Next i
        m = 0

        ' Counts leading columns whose first three cells all hold values and stops at the first
        ' that does not. If columns A and B are full but C lacks row 2, m is 2 even when D is
        ' full. With three rows or fewer, m stays 0. The late-bound comparison with Nothing also
        ' treats empty text as empty.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.RowCount > 2 AndAlso (Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing _
                   And Bang3.Rows(2).Cells(i).Value <> Nothing) Then
                m = m + 1
            Else : Exit For
            End If
        Next i

        For i = 0 To m - 1
            k = 0 : Filecon = ""
            ' Each column becomes one line: its cells are read top to bottom, each preceded by a
            ' space, until the first empty cell.
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    Filecon = Filecon & " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString)
                Else
                    Exit For
                End If
            Next j

            PrintLine(1, Filecon)
        Next i
        FileClose(1)
        Exit Sub

' Closing here releases the file after a failure partway through writing, leaving any lines
' already written.
SaveError:
        MsgBox("Không lưu được tệp: " & Err.Description, MsgBoxStyle.Critical, "Báo lỗi")
        FileClose(1)

    End Sub

    Private Sub tbHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHelp.Click

        Dim Path As String = My.Application.Info.DirectoryPath & "\help.chm"
        ' hh.exe is given the path of the help file beside the executable.
        Process.Start("hh.exe", Path)
    End Sub


    Private Sub tbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbExit.Click
        Me.Close()
        Me.Dispose()
    End Sub

#End Region

#Region "Khai bao cac tram do do cao va dao dat"



    Private Sub Bang2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang2.CellEndEdit
        Dim Newval As Boolean

        ' The current cell is used instead of the event arguments, so the handler acts on
        ' whichever cell is current when editing ends.
        Newval = (Bang2.CurrentCell.ColumnIndex = 2)
        If Newval = True Then
            ' Val reads the leading number, so non-numeric text becomes 0 before it is formatted
            ' with the pattern in cboDCX; for example, 12.3456 with 0.000 gives 12.346.
            Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells(2).Value), cboDCX.Text)

        End If

        Newval = (Bang2.CurrentCell.ColumnIndex = 3)
        If Newval = True Then
            ' A value of zero or less only triggers a warning and is kept. The message mentions
            ' distance when optBStheotuyen is checked and station count otherwise.
            If Val(Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells(3).Value) <= 0 Then
                Newval = optBStheotuyen.Checked
                If Newval = True Then
                    MsgBox("Khoảng cách phải lớn hơn không", MsgBoxStyle.Critical, "Báo lỗi")
                Else
                    MsgBox("Số trạm máy phải lớn hơn không", MsgBoxStyle.Critical, "Báo lỗi")
                End If

            End If
            Newval = optBStheotuyen.Checked
            If Newval = True Then
                ' Only distances are given three decimals, so 1.2 becomes 1.200; station counts
                ' stay as typed.
                Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells(3).Value = Format(Val(Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells(3).Value), "0.000")
            End If

        End If
    End Sub

#End Region
End Class
