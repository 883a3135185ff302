' Loads point lists into the form's Grid from three text formats, exports the grid to an Excel
' workbook, and keeps the grid headers and some option panels in step with the user's choices.
' Each loader calls SortIndex, reads its file through file number 1 a line at a time, splits lines
' with TachXau and writes MangXau fields into the cells at id(k).id for field 0 to 4 (name, X, Y,
' Z, code). The export reads those same five cells back, in that order, into sheet columns A to E.
' The loaders share the form-level dong and MangXau as well as file number 1. The loaders and the
' export run under On Error Resume Next, so a failing statement is skipped rather than ending the
' handler.
Imports System.Threading.Thread
Imports System.Globalization
Imports System.IO
Partial Friend Class frmRaidiem
    Inherits System.Windows.Forms.Form

    Private Structure Index
        Dim id As Integer
        Dim did As Integer
    End Structure
    ''' <summary>
    ''' Within frmRaidiem the name Point means this structure, so any other Point type used in this
    ''' class needs its qualified name.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim X As Double
        Dim Y As Double
        Dim H As Double
        Dim ma As String
    End Structure
    ''' <summary>
    ''' Only lines whose first four characters are 08TP or 02TP become rows, and every other line is
    ''' passed over. Characters 5 to 20 give the name, trimmed, and everything from character 21 on
    ''' is split into coordinates. For example, 08TP followed by A12 padded to 16 characters and
    ''' then the coordinate text yields the name A12.
    ''' </summary>
    Private Sub mnuSokkiaXYZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSokkiaXYZ.Click
        On Error Resume Next
        Dim dem As Integer, Ten As String, Toado As String
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Sokkia (08TP)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        ' SortIndex runs only after the dialog is confirmed, and before any id(k).id lookup below.
        SortIndex()
        If dlgCommonDialogOpen.FileName = "" Then
            GoTo ThoatNGS08
        End If
            Err.Clear()
            ' If file number 1 cannot be opened, Err is set and the handler leaves before touching
            ' the grid.
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            If Err.Number <> 0 Then GoTo ThoatNGS08
            ' dem counts accepted records and is also the 1-based row label: record n goes to row
            ' n-1.
            dem = 0
        Do While Not EOF(1)
            dong = LineInput(1)
            If gLeft(dong, 4) = "08TP" Or gLeft(dong, 4) = "02TP" Then
                Ten = Trim(Mid$(dong, 5, 16))
                Toado = Mid$(dong, 21, Len(dong))
                TachXau(Toado)
                dem = dem + 1
                ' The grid grows by one row per record. After the first record RowCount is 2 and
                ' the data sits in row 0, so n records leave n+1 rows. If no line matches, the
                ' grid keeps its earlier rows.
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                ' Yielding to the message loop every 2000 records lets the window repaint during
                ' long files.
                If dem Mod 2000 = 0 Then Application.DoEvents()
                Grid.Rows(dem - 1).Cells(id(0).id).Value = Ten
                ' If the coordinate text splits into fewer fields, the failing MangXau lookup is
                ' skipped by On Error Resume Next and the cell keeps whatever it already held.
                Grid.Rows(dem - 1).Cells(id(1).id).Value = MangXau(0)
                Grid.Rows(dem - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(id(3).id).Value = MangXau(2)
                If UBound(MangXau) >= 3 Then Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3) Else Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                ' An 08TP record takes its code from the fourth coordinate field and an 02TP
                ' record from the fifth (none when it has no fifth), overwriting the value set
                ' just above.
                If gLeft(dong, 4) = "08TP" Then Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3)
                If gLeft(dong, 4) = "02TP" Then Grid.Rows(dem - 1).Cells(id(4).id).Value = If(UBound(MangXau) >= 4, MangXau(4), Nothing)
            End If
        Loop
        ' File number 1 is released here. A handler that left through ThoatNGS08 after a failed
        ' open has nothing to close.
        FileClose(1)
ThoatNGS08:
    End Sub

    ''' <summary>
    ''' Every line up to the first blank one is a point, with fields 0 to 3 giving name, X, Y and Z
    ''' in that order. The file is read twice: once whole with ReadAllLines only to size the
    ''' progress bar, and again line by line to fill the grid. The bar's maximum therefore also
    ''' counts lines after a blank line, which are never loaded.
    ''' </summary>
    Private Sub mnuCoordStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCoordStandard.Click
        On Error Resume Next
        Dim dem As Integer, Toado As String, STLine() As String
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tệp tọa độ PXYZC (xyz)|*.xyz|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            ' FilterIndex is 1-based, so 2 preselects the *.TXT filter rather than *.xyz.
            .FilterIndex = 2
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        SortIndex()
        If dlgCommonDialogOpen.FileName = "" Then
            GoTo ThoatNGS09
        End If
        STLine = File.ReadAllLines(dlgCommonDialogOpen.FileName)
            Err.Clear()
            FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
            ' A failed open leaves before the progress bar is shown, so the bar is not left
            ' visible.
            If Err.Number <> 0 Then Exit Sub
            dem = 0
            ProgressBar1.Visible = True
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = STLine.Length
            Do While Not EOF(1)
                dong = LineInput(1)
                ' A whitespace-only line ends the load, and any later lines are ignored even if
                ' they hold points.
                If Trim(dong) = "" Then Exit Do
                Toado = dong
                TachXau(Toado)
                dem = dem + 1
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                ' dem cannot exceed the line count from ReadAllLines, since both reads cover the
                ' same file, so Value stays within Maximum.
                ProgressBar1.Value = dem
                If dem Mod 2000 = 0 Then Application.DoEvents()
                Grid.Rows(dem - 1).Cells(id(0).id).Value = MangXau(0)
                Grid.Rows(dem - 1).Cells(id(1).id).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(id(2).id).Value = MangXau(2)
                Grid.Rows(dem - 1).Cells(id(3).id).Value = MangXau(3)
                ' The code field is optional. It is filled only when the line splits into exactly
                ' five fields (UBound 4), and emptied otherwise.
                If UBound(MangXau) = 4 Then
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(4)
                Else
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                End If
            Loop
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
            FileClose(1)
ThoatNGS09:
    End Sub
    ''' <summary>
    ''' Runs the same code as the cmdRaidiem button, passing on this menu item's sender and
    ''' arguments.
    ''' </summary>
    Private Sub mnuViewPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewPoint.Click
        cmdRaidiem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Grid row r is written to sheet row r+2, leaving sheet row 1 as the template has it. For
    ''' example, grid row 0 lands in sheet row 2, with columns A to E taking name, X, Y, Z and code.
    ''' The loop runs up to Grid.RowCount, so it also visits the extra last row the loaders leave
    ''' past the data.
    ''' </summary>
    Private Sub ExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportExcel.Click
        On Error Resume Next
        SortIndex()
        Dim pathModel As String = My.Application.Info.DirectoryPath & "\Form.xls"
        ' File.Copy does not create the CalviMex folder. If the copy fails, the error is skipped
        ' and the export goes on with whatever Excel.xls is already there.
        Dim pathExcel As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Excel.xls"
        ' The template beside the program is copied over Documents\CalviMex\Excel.xls on every
        ' export, replacing the previous export.
        File.Copy(pathModel, pathExcel, True)
        ' The current culture is saved so it can be put back once Excel has quit. While the sheet
        ' is being filled, the thread runs under en-US.
        Dim saveculture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        CurrentThread.CurrentCulture = New CultureInfo("en-US")
        ' Excel is reached through late-bound COM, so ExApp, ExBook and ExSheet are plain Objects
        ' whose members are resolved only at run time.
        Dim ExApp As Object = CreateObject("Excel.Application")
        'ghi dữ liệu vào đây mới đúng
        Dim ExBook = ExApp.Workbooks.Open(pathExcel)
        Dim ExSheet = ExBook.Worksheets(1)
        Dim i As Integer
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' Maximum is RowCount + 1 while Value tops out at RowCount, so the bar stops one step
        ' short of full before it is hidden.
        ProgressBar1.Maximum = Grid.RowCount + 1
        For i = 1 To Grid.RowCount
            ProgressBar1.Value = i
            If i Mod 1000 = 0 Then
                Application.DoEvents()
            End If
            Call Set_Range_Value(ExSheet, "A", i + 1, Grid.Rows(i - 1).Cells(id(0).id).Value)
            Call Set_Range_Value(ExSheet, "B", i + 1, Grid.Rows(i - 1).Cells(id(1).id).Value)
            Call Set_Range_Value(ExSheet, "C", i + 1, Grid.Rows(i - 1).Cells(id(2).id).Value)
            Call Set_Range_Value(ExSheet, "D", i + 1, Grid.Rows(i - 1).Cells(id(3).id).Value)
            ' Only the code is guarded: a code cell that is Nothing is skipped, leaving column E
            ' of that sheet row as the template has it. The first four columns are written for
            ' every row.
            If Grid.Rows(i - 1).Cells(id(4).id).Value <> Nothing Then
                Call Set_Range_Value(ExSheet, "E", i + 1, Grid.Rows(i - 1).Cells(id(4).id).Value)
            End If
        Next
        ProgressBar1.Visible = False
        ' The workbook is saved and Excel has quit before the file is handed to the shell. The
        ' shell then opens Excel.xls with whatever program is registered for it.
        ExBook.Save()
        ExBook.Close()
        ExApp.Quit()
        ' Because errors resume at the next statement, this restore still runs when an Excel step
        ' fails.
        System.Threading.Thread.CurrentThread.CurrentCulture = saveculture
        System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Excel.xls")
    End Sub
    ''' <summary>
    ''' Each line whose first field is STN, BS or SS starts a point, and the line after it is read
    ''' at once to supply its coordinates. From the first line, field 1 is the name and field 3,
    ''' when present, the code. From the second line, field 2 goes to X, field 1 to Y and field 3 to
    ''' Z. For example, fields 1 to 3 of 1000.5, 2000.7 and 12.3 give X 2000.7, Y 1000.5 and Z 12.3.
    ''' </summary>
    Sub OpenFileTOP(ByVal FileName As String)
        On Error Resume Next
        Err.Clear()
        FileOpen(1, FileName, OpenMode.Input)
        ' A file that cannot be opened is not added to the recent list, and the grid is left
        ' untouched.
        If Err.Number <> 0 Then Exit Sub
        mruList.AddItem(FileName)
        Dim dem As Integer = 0
        SortIndex()
        Do While Not EOF(1)
            dong = LineInput(1)
            TachXau(dong)
            If MangXau(0) = "STN" Then
                dem = dem + 1
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                Grid.Rows(dem - 1).Cells(id(0).id).Value = MangXau(1)
                If Not UBound(MangXau) < 3 Then
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                End If
                ' This second LineInput consumes the coordinate line within the same pass, so the
                ' loop's next read starts at the line after it.
                dong = LineInput(1)
                TachXau(dong)
                Grid.Rows(dem - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(dem - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(id(3).id).Value = MangXau(3)
            End If
            ' This test and the SS test below see MangXau from the coordinate line just split, not
            ' from the STN line. The STN, BS and SS blocks are identical, so all three record
            ' kinds fill the same five cells.
            If MangXau(0) = "BS" Then
                dem = dem + 1
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                Grid.Rows(dem - 1).Cells(id(0).id).Value = MangXau(1)
                If Not UBound(MangXau) < 3 Then
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                End If
                dong = LineInput(1)
                TachXau(dong)
                Grid.Rows(dem - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(dem - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(id(3).id).Value = MangXau(3)
            End If
            If MangXau(0) = "SS" Then
                dem = dem + 1
                Grid.RowCount = dem + 1
                Grid.Rows(dem - 1).HeaderCell.Value = CStr(dem)
                ' BS and SS names and coordinates go through id, so those rows follow the current
                ' column mapping.
                Grid.Rows(dem - 1).Cells(id(0).id).Value = MangXau(1)
                If Not UBound(MangXau) < 3 Then
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = MangXau(3)
                Else
                    Grid.Rows(dem - 1).Cells(id(4).id).Value = Nothing
                End If
                dong = LineInput(1)
                TachXau(dong)
                Grid.Rows(dem - 1).Cells(id(1).id).Value = MangXau(2)
                Grid.Rows(dem - 1).Cells(id(2).id).Value = MangXau(1)
                Grid.Rows(dem - 1).Cells(id(3).id).Value = MangXau(3)
            End If
        Loop
        FileClose(1)
    End Sub
    ' Only OpenFileTOP adds to the recent list, so a clicked item is opened with it.
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        On Error Resume Next
        Call OpenFileTOP(mruPath)
        ' Select activates the form once the load is done, so focus returns to it.
        Me.Select()
    End Sub
#Region "Menu Topcon"

    Private Sub mnuTopconXYZMeanSSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTopconXYZMeanSSS.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo máy toàn đạc Topcon XYZ Mean SSS"
            .Filter = "Tệp số liệu (*.SSS)|*.SSS|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            ' FilterIndex 2 preselects *.TXT, not the *.SSS filter listed first.
            .FilterIndex = 2
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName = "" Then Exit Sub
        ' The chosen path goes through OpenFileTOP, which also records it in the recent list once
        ' the file opens.
        OpenFileTOP(dlgCommonDialogOpen.FileName)
    End Sub
#End Region
    ''' <summary>
    ''' A column's header text and alignment are chosen by its new display position, not by which
    ''' column it is. Position 0 reads as the point name and position 4 as the code, both
    ''' left-aligned, while positions 1 to 3 read as X, Y and Z, right-aligned. So dragging column 2
    ''' to the front relabels it as the point name. The five outer cases differ only in the column
    ''' index.
    ''' </summary>
    Private Sub Grid_ColumnDisplayIndexChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Grid.ColumnDisplayIndexChanged
        Select Case e.Column.Index
            Case 0
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(0).HeaderText = " Tên điểm"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(0).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(0).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(0).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(0).HeaderText = "Mã điểm"
                        Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 1
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(1).HeaderText = " Tên điểm"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(1).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(1).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(1).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(1).HeaderText = "Mã điểm"
                        Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 2
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(2).HeaderText = " Tên điểm"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(2).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(2).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(2).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(2).HeaderText = "Mã điểm"
                        Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 3
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(3).HeaderText = " Tên điểm"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(3).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(3).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(3).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(3).HeaderText = "Mã điểm"
                        Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
            Case 4
                Select Case e.Column.DisplayIndex
                    Case 0
                        Grid.Columns(4).HeaderText = " Tên điểm"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case 1
                        Grid.Columns(4).HeaderText = " Tọa độ X(m)"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 2
                        Grid.Columns(4).HeaderText = " Tọa độ Y(m)"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 3
                        Grid.Columns(4).HeaderText = " Tọa độ Z(m)"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case 4
                        Grid.Columns(4).HeaderText = "Mã điểm"
                        Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Runs when rdPointSingle changes but decides by rdPointAttribute. When that is checked,
    ''' GroupBox1 is shown and GroupBox2 hidden; otherwise the reverse.
    ''' </summary>
    Private Sub rdPointSingle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointSingle.CheckedChanged
        If rdPointAttribute.Checked = True Then
            GroupBox1.Visible = True
            GroupBox2.Visible = False
        Else
            GroupBox1.Visible = False
            GroupBox2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The three style handlers share one body, so whichever button's event fires, the result
    ''' depends only on which button is checked at that moment. Its PictureBox is shown and the
    ''' other two are hidden, and if none is checked nothing changes.
    ''' </summary>
    Private Sub rdPointStype1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointStyle1.CheckedChanged
        If rdPointStyle1.Checked = True Then
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
        End If
        If rdPointStyle2.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            PictureBox3.Visible = False
        End If
        If rdPointStyle3.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same body as rdPointStype1_CheckedChanged, so the pictures end up matching the checked style
    ''' whichever event comes last.
    ''' </summary>
    Private Sub rdPointStype2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointStyle2.CheckedChanged
        If rdPointStyle1.Checked = True Then
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
        End If
        If rdPointStyle2.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            PictureBox3.Visible = False
        End If
        If rdPointStyle3.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same body again, covering the third style button's change.
    ''' </summary>
    Private Sub rdPointStype3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointStyle3.CheckedChanged
        If rdPointStyle1.Checked = True Then
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
        End If
        If rdPointStyle2.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            PictureBox3.Visible = False
        End If
        If rdPointStyle3.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub
End Class
