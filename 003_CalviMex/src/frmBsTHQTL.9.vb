' Loads, edits and saves the text data file behind a leveling-network form, spreading it over
' three grids: points in Bang1, four-field measurements in Bang2, and one Bang3 column per station
' line, with the network name in txttenluoi. OpenFileDC reads the file in the order
' tbSaveFile_Click writes it: name line, the counts ng and ndo, ng point lines, ndo measurement
' lines, then station lines until a blank line or end of file. Both routines use file number 1 and
' record the path in mruList, which sends paths back to OpenFileDC through MruFileClicked. ng and
' ndo are not local: loading sets them, while saving and DuSoLieu read them.
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.Math
Partial Friend Class frmBsTHQTL
    Inherits System.Windows.Forms.Form
    Private Structure Point
        Dim ten As String
        Dim ma As Short
        Dim H As Double
    End Structure
    Private Structure TridoChenhCao
        Dim ds As String
        Dim dt As String
        Dim hi As Double
        Dim sn As Double
    End Structure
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
        Dim Chenhcao As Single
    End Structure

    'MRU
    Sub OpenFileDC(ByVal FileName As String) 'Mở tệp số liệu bàn đồ số
        ' Any failure while reading jumps to END_SDC, which closes file 1 and reports a format
        ' error; rows already filled stay in the grids, and mruList and the title change only
        ' after a full read.
        On Error GoTo END_SDC
        FileOpen(1, FileName, OpenMode.Input)
        ' The name is its whole first line, as tbSaveFile_Click writes it, commas included.
        dong = LineInput(1) : txttenluoi.Text = dong

        ' ng is the point count and ndo the measurement count, both on the second line; Input
        ' accepts the space the save routine puts between them.
        Input(1, ng) : Input(1, ndo)
        ' Each grid gets one row more than its count, e.g. ng = 5 gives 6 rows; a zero count
        ' leaves the row count as it was.
        If ng > 0 Then
            Bang1.RowCount = ng + 1
        End If

        If ndo > 0 Then
            Bang2.RowCount = ndo + 1
        End If

        For i = 1 To ng
            dong = LineInput(1)
            ' TachXau splits each line and the loop reads the pieces from MangXau: the first two
            ' for a point, the first four for a measurement.
            TachXau(dong)
            Bang1.Rows(i - 1).HeaderCell.Value = CStr(i)
            Bang1.Rows(i - 1).Cells(0).Value = MangXau(0) 'Ten diem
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

        ' Every remaining non-blank line becomes one column of Bang3, headed "Tuyến 1", "Tuyến 2"
        ' and so on.
        Bang3.Rows.Clear()
        i = 0
        Do While Not EOF(1)
            dong = LineInput(1)
            If Trim(dong) = "" Then Exit Do
            TachXau(dong) : i = i + 1
            ' Columns and rows only grow here: a line with 5 items gives UBound 4 and at least 6
            ' rows, and the first line raises ColumnCount to 2 when it is below 1.
            If Bang3.ColumnCount < i Then Bang3.ColumnCount = i + 1
            If Bang3.RowCount < (UBound(MangXau) + 2) Then Bang3.RowCount = (UBound(MangXau) + 2)

            Bang3.Columns(i - 1).HeaderText = "Tuyến " & i
            For j = 0 To UBound(MangXau)
                Bang3.Rows(j).HeaderCell.Value = CStr(j + 1)
                Bang3.Rows(j).Cells(i - 1).Value = MangXau(j)
            Next
        Loop
        FileClose(1)
        mruList.AddItem(FileName)
        Me.Text = "BÌNH SAI LƯỚI ĐỘ CAO " + FileName
        Exit Sub
END_SDC:
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Thông báo lỗi")
    End Sub


    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        On Error Resume Next
        txttenluoi.Text = ""
        Bang1.Clear()
        Bang2.Clear()
        Bang3.Clear()
        lstTendiem.Items.Clear()
    End Sub

    Private Sub tbOpenFile_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOpenFile.ButtonClick
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu độ cao (*.DC)|*.DC|Tệp số liệu (*.sdc)|*.sdc|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            OpenFileDC(DlgCommonDialogOpen.FileName)
        End If

    End Sub
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        'Thực hiện tác vụ tương ứng với từng mục tương ứng khi bấm vào
        On Error Resume Next
        ' OpenFileDC handles its own errors; Me.Select then returns focus to the form after the
        ' menu click.
        OpenFileDC(mruPath)
        Me.Select()
    End Sub
    Private Sub tbSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSaveFile.Click
        On Error Resume Next
        Dim ChuoiSS, Chuoi As String
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.dc)|*.dc|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        ' Soluong runs before the check, and DuSoLieu and the write loops then use ng and ndo as
        ' they stand; an empty cell stops the save before any file is opened.
        Soluong()
        If Not DuSoLieu() Then
            MsgBox("Số liệu điểm hoặc trị đo còn ô trống.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Thông báo lỗi")
            Exit Sub
        End If
        ' Under On Error Resume Next, clearing Err first makes the test below react only to a
        ' FileOpen failure; later steps run on even if they fail.
        Err.Clear()
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        ' The path joins the MRU list once the file opens, before any data is written.
        mruList.AddItem(DlgCommonDialogSave.FileName) ' Thêm hăng mới vào mru
        ChuoiSS = txttenluoi.Text 'dòng text ở bang để lấy tên lưới
        PrintLine(1, ChuoiSS)
        ' The counts share one line separated by a space, the form OpenFileDC reads back with
        ' Input.
        PrintLine(1, CStr(ng) + " " + CStr(ndo))
        For i = 1 To ng
            PrintLine(1, Bang1.Rows(i - 1).Cells(0).Value.ToString, Bang1.Rows(i - 1).Cells(1).Value.ToString)
        Next
        For i = 1 To ndo
            PrintLine(1, Bang2.Rows(i - 1).Cells(0).Value.ToString, Bang2.Rows(i - 1).Cells(1).Value, Bang2.Rows(i - 1).Cells(2).Value.ToString, Bang2.Rows(i - 1).Cells(3).Value.ToString)
        Next

        'm số trạm đo

        m = 0
        ' m counts Bang3 columns from the left whose first three cells all hold values; the first
        ' column missing one ends the count, so with columns 1 and 2 full and column 3 empty in
        ' its second row, m = 2 and only two lines are written.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then ' Kiểm tra trên và dưới mia có giá trị thì tăng số trạm đo
                m = m + 1
            Else
                Exit For
            End If
        Next i
        'lặp đo=0 đến số trạm đo
        For i = 0 To m - 1
            k = 0

            'ở mỗi lần đo viết các giá trị lên thanh ghi
            Chuoi = ""
            ' Each column becomes one line of trimmed values joined by spaces, starting with a
            ' space, up to its first empty cell; cells below a gap are not saved.
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i).Value <> Nothing Then
                    Chuoi = Chuoi & " " & Trim(Bang3.Rows(j).Cells(i).Value.ToString)
                Else
                    Exit For
                End If
            Next
            PrintLine(1, Chuoi)
        Next
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Returns False as soon as any of the first ng rows of Bang1 lacks one of its two values or
    ''' any of the first ndo rows of Bang2 lacks one of its four; with both counts zero it returns
    ''' True. Only Nothing counts as empty, so an empty string passes.
    ''' </summary>
    Private Function DuSoLieu() As Boolean
        For r As Integer = 0 To ng - 1
            If Bang1.Rows(r).Cells(0).Value Is Nothing OrElse Bang1.Rows(r).Cells(1).Value Is Nothing Then Return False
        Next
        For r As Integer = 0 To ndo - 1
            For c As Integer = 0 To 3
                If Bang2.Rows(r).Cells(c).Value Is Nothing Then Return False
            Next
        Next
        Return True
    End Function

    Private Sub tbHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHelp.Click
        Dim fullPath As String

        ' The help file is taken as help.chm in the application folder and opened through hh.exe.
        fullPath = My.Application.Info.DirectoryPath
        fullPath = fullPath & "\help.chm"

        Process.Start("hh.exe", fullPath)
    End Sub

    Private Sub tbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbExit.Click
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Bang2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Bang2.CellEndEdit
        ' The row comes from CurrentCell, not from e. Column 2 is rewritten as Val of the entry
        ' formatted with the pattern in cboDCX.Text; text that Val cannot read becomes 0.
        If Bang2.CurrentCell.ColumnIndex = 2 Then
            Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells(2).Value = Format(Val(Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells.Item(2).Value), Me.cboDCX.Text)
        End If

        If Bang2.CurrentCell.ColumnIndex = 3 Then

            ' A value of zero or less, including unreadable text since Val gives 0, only raises a
            ' warning, worded for distance when optBStheotuyen is checked and for station count
            ' otherwise; the value itself is kept.
            If Val(Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells.Item(3).Value) <= 0 Then
                If optBStheotuyen.Checked Then MsgBox("Khoảng cách phải lớn hơn không", MsgBoxStyle.Critical, "Báo lỗi") Else MsgBox("Số trạm máy phải lớn hơn không", MsgBoxStyle.Critical, "Báo lỗi")
            End If
            ' Distances are shown with three decimals, e.g. 12.5 becomes 12.500; station counts
            ' are left as typed.
            If optBStheotuyen.Checked Then Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells(3).Value = Format(Val(Bang2.Rows(Bang2.CurrentCell.RowIndex).Cells.Item(3).Value), "0.000")

        End If

    End Sub


End Class
