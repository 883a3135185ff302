' Loads surveyed point lists from several instrument text formats into Grid, and writes Grid back
' out as GSI16, as a copy of an Excel template, or as plain text. Each handler shows a common
' dialog, then reads or writes through file number 1 with FileOpen, LineInput and PrintLine, and
' closes it when done. Cells are never addressed by fixed position: every value goes through
' id(0).id to id(4).id, and id(1) to id(3) hold the numeric values. The readers use dong and
' MangXau, which are declared outside these methods, as scratch state. The import and export
' handlers all run under On Error Resume Next, so a failing step is passed over instead of
' stopping the whole operation.
Imports System.IO

Partial Friend Class frmRaidiem
	Inherits Form

    ''' <summary>
    ''' Close is followed by an explicit Dispose, so this form instance cannot be shown again
    ''' afterwards.
    ''' </summary>
    Private Sub cmdThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThoat.Click
        Me.Close()
        Me.Dispose()
    End Sub

    'Hien combobox
    Private Sub ChkTendiem_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkTendiem.CheckedChanged
        cboTendiem.Visible = ChkTendiem.Checked

    End Sub
    ''' <summary>
    ''' Like the name check box above, each check box shows its combo box only while it is ticked;
    ''' hiding a combo box does not change its selection.
    ''' </summary>
    Private Sub ChkMadiem_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkMadiem.CheckedChanged
        cboMadiem.Visible = ChkMadiem.Checked
    End Sub
    Private Sub ChkDocao_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChkDocao.CheckedChanged
        cboDocao.Visible = ChkDocao.Checked
    End Sub

    Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click

        ' Empties the grid in one call and saves nothing first.
        Grid.Clear()

    End Sub
    ''' <summary>
    ''' The export format comes from the dialog's filter index: 3 is GSI16, 4 is Excel, and anything
    ''' else writes plain text for both TXT and XYH. Under On Error Resume Next, a failing line is
    ''' skipped and the next one runs; a file that cannot be opened is told.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        'Export file
        On Error Resume Next

        Dim i As Integer
        Dim Chuoi, SX, SG, STD, SHIDX, FileForm, FileOK As String
        Dim SN, SNN As String
        Dim tam As Integer
        Dim ngonngu As System.Globalization.CultureInfo

        With dlgCommonDialogSave
            .Title = "Lưu tệp tin toạ độ XYH "
            .Filter = "Tệp văn bản TXT (*.TXT)|*.TXT|Tệp toạ độ XYH (*.XYH)|*.XYH|Tệp toạ độ GSI16 (*.GSI)|*.GSI|Tệp định dạng excel XLS (*.XLS)|*.XLS"
            .FileName = ""
            .FilterIndex = 1
            ' Any result other than OK leaves at once, without sorting or writing anything.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        'Sap xep lai theo STT
        SortIndex()

        ' FilterIndex counts from 1, so index 1 (TXT) and index 2 (XYH) both fall through to Case
        ' Else.
        Select Case dlgCommonDialogSave.FilterIndex

            '===============================Xuat file kieu GSI16
            Case 3

                FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
                ' With Resume Next active, checking Err is the only way to see that the file could
                ' not be created; the message is shown and the export stops.
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub

                For i = 0 To Me.Grid.RowCount - 1
                    ' Rows with no value in id(0) are skipped, but STD is still built from the
                    ' grid row index, so skipped rows leave gaps in the numbering.
                    If Me.Grid.Rows(i).Cells(id(0).id).Value Is Nothing Then Continue For

                    ' The name is left-padded with zeros to 16 characters: Space builds the gap
                    ' and Replace turns it into zeros, so "P12" becomes 13 zeros followed by P12.
                    SX = Space(16 - Len(Me.Grid.Rows(i).Cells(id(0).id).Value.ToString.Trim))
                    SX = SX.Replace(" ", "0")
                    SX = SX & Me.Grid.Rows(i).Cells(id(0).id).Value.ToString.Trim

                    ' A value that is Nothing or empty fails this test, and the word then carries
                    ' sixteen zeros.
                    If Me.Grid.Rows(i).Cells(id(4).id).Value <> Nothing Then
                        SG = Space(16 - Len(Me.Grid.Rows(i).Cells(id(4).id).Value.ToString.Trim))
                        SG = SG.Replace(" ", "0")
                        SG = SG & Me.Grid.Rows(i).Cells(id(4).id).Value.ToString.Trim
                    Else
                        SG = "0000000000000000"
                    End If

                    tam = i + 1
                    ' A four-digit sequence number is taken from the row position, so row index 0
                    ' gives 0001.
                    STD = Space(4 - Len(Trim(tam)))
                    STD = STD.Replace(" ", "0")
                    STD = STD & i + 1

                    ' Each value is rounded to four decimals, scaled by 10000 and written as a
                    ' sign plus 16 zero-padded digits. For example, -12.5 gives -12.5000, then
                    ' -125000, and finally the word -0000000000125000. A non-numeric cell reads as
                    ' 0 through Val.
                    Chuoi = Format(Val(Me.Grid.Rows(i).Cells(id(1).id).Value), "0.0000")
                    Chuoi = Trim(Val(Chuoi) * 10000)
                    SN = Space(16 - Len(Chuoi.TrimStart("-"c)))
                    SN = SN.Replace(" ", "0")
                    SN = If(Chuoi.StartsWith("-"), "-", "+") & SN & Chuoi.TrimStart("-"c)


                    Chuoi = Format(Val(Me.Grid.Rows(i).Cells(id(2).id).Value), "0.0000")
                    Chuoi = Trim(Val(Chuoi) * 10000)
                    SNN = Space(16 - Len(Chuoi.TrimStart("-"c)))
                    SNN = SNN.Replace(" ", "0")
                    SNN = If(Chuoi.StartsWith("-"), "-", "+") & SNN & Chuoi.TrimStart("-"c)

                    Chuoi = Format(Val(Me.Grid.Rows(i).Cells(id(3).id).Value), "0.0000")
                    Chuoi = Trim(Val(Chuoi) * 10000)
                    SHIDX = Space(16 - Len(Chuoi.TrimStart("-"c)))
                    SHIDX = SHIDX.Replace(" ", "0")
                    SHIDX = If(Chuoi.StartsWith("-"), "-", "+") & SHIDX & Chuoi.TrimStart("-"c)

                    ' One GSI16 line is written per row: the *11 word joins the sequence number
                    ' and the padded name, then words 71, 81, 82 and 83 carry the id(4) value and
                    ' the id(1), id(2) and id(3) values, each word separated by a space.
                    PrintLine(1, "*11" & STD & "+" & SX & " 71....+" & SG & " 81..16" & SN & " 82..16" & SNN & " 83..16" & SHIDX)
                Next i
                FileClose(1)

            Case 4

                ' The workbook is a copy of Form.xls from the program folder, overwriting any file
                ' already at the chosen path, so the template layout and its untouched first row
                ' are kept.
                FileForm = My.Application.Info.DirectoryPath & "\Form.xls"
                FileOK = dlgCommonDialogSave.FileName

                System.IO.File.Copy(FileForm, FileOK, True)

                Dim APPEXCEL, rs As Object
                Dim ws3 As Object

                ngonngu = System.Threading.Thread.CurrentThread.CurrentCulture
                ' The thread culture is switched to en-US while Excel is driven by late binding,
                ' and restored after Quit. Under Resume Next, an error partway through still
                ' reaches the restore line.
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                APPEXCEL = CreateObject("Excel.Application")

                rs = APPEXCEL.Workbooks.Open(FileOK)


                ws3 = rs.Worksheets(1)
                Me.ProgressBar1.Visible = True
                Me.ProgressBar1.Minimum = 0
                Me.ProgressBar1.Maximum = Me.Grid.RowCount + 1
                Dim j As Integer
                ' Grid row j-1 goes to worksheet row j+1, so the first grid row lands on row 2.
                ' Column E is written only when an id(4) value exists, and DoEvents runs every
                ' 1000 rows.
                For j = 1 To Me.Grid.RowCount

                    Me.ProgressBar1.Value = j
                    If j Mod 1000 = 0 Then Application.DoEvents()

                    Set_Range_Value(ws3, "A", j + 1, Me.Grid.Rows(j - 1).Cells(id(0).id).Value)
                    Set_Range_Value(ws3, "B", j + 1, Me.Grid.Rows(j - 1).Cells(id(1).id).Value)
                    Set_Range_Value(ws3, "C", j + 1, Me.Grid.Rows(j - 1).Cells(id(2).id).Value)
                    Set_Range_Value(ws3, "D", j + 1, Me.Grid.Rows(j - 1).Cells(id(3).id).Value)

                    If Me.Grid.Rows(j - 1).Cells(id(4).id).Value <> Nothing Then
                        Set_Range_Value(ws3, "E", j + 1, Me.Grid.Rows(j - 1).Cells(id(4).id).Value)
                    End If

                Next j

                Me.ProgressBar1.Visible = False
                ' Save writes into the copied file before the workbook closes and Excel quits.
                rs.Save()
                rs.Close()
                APPEXCEL.Quit()
                System.Threading.Thread.CurrentThread.CurrentCulture = ngonngu

            Case Else
                ' PrintLine puts each value in the next print zone, so TXT and XYH output are
                ' identical. Rows whose id(4) value is Nothing or empty get four fields instead of
                ' five.
                FileOpen(1, dlgCommonDialogSave.FileName, OpenMode.Output)
                If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub

                For i = 0 To Me.Grid.RowCount - 1
                    If Me.Grid.Rows(i).Cells(id(4).id).Value <> Nothing Then
                        PrintLine(1, Me.Grid.Rows(i).Cells(id(0).id).Value, Me.Grid.Rows(i).Cells(id(1).id).Value, Me.Grid.Rows(i).Cells(id(2).id).Value, Me.Grid.Rows(i).Cells(id(3).id).Value, Me.Grid.Rows(i).Cells(id(4).id).Value)
                    Else
                        PrintLine(1, Me.Grid.Rows(i).Cells(id(0).id).Value, Me.Grid.Rows(i).Cells(id(1).id).Value, Me.Grid.Rows(i).Cells(id(2).id).Value, Me.Grid.Rows(i).Cells(id(3).id).Value)
                    End If

                Next
                FileClose(1)

        End Select

    End Sub

    Private Sub mnuHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp.Click
        Dim duongdan As String

        duongdan = My.Application.Info.DirectoryPath & "\help.chm"
        ' Opens help.chm from the program folder through the Windows HTML Help viewer, not through
        ' a file association.
        System.Diagnostics.Process.Start("hh.exe", duongdan)

    End Sub

    Private Sub mnuTopconXYZCoord_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTopconXYZCoord.Click

        On Error Resume Next

        Dim kyhieu As Integer
        Dim tam As String
        Dim mang() As String

        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon (x+00.._ y+00.. _z+00..)|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        If dlgCommonDialogOpen.FileName = "" Then Exit Sub

        'Mo file de doc du lieu
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub

        tam = ""

        Do Until EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            ' Each trimmed line loses its first character and its last five, and the pieces are
            ' joined with no separator, so a record may span lines. A 20-character line keeps
            ' characters 2 to 15.
            dong = Mid(dong, 2, Len(dong) - 6)
            tam = tam & dong
        Loop

        FileClose(1)

        ' The _ x, _ y and _ z markers become spaces and the first two characters are dropped;
        ' splitting on _+ then gives one string per point.
        tam = Replace(tam, "_ x", " ")
        tam = Replace(tam, "_ y", " ")
        tam = Replace(tam, "_ z", " ")
        tam = Trim(tam)
        tam = Mid(tam, 3, Len(tam))
        mang = Split(tam, "_+")

        Me.ProgressBar1.Visible = True
        Me.ProgressBar1.Minimum = 0
        Me.ProgressBar1.Maximum = UBound(mang) + 1

        ' One row beyond the records is added. Here RowCount is set before SortIndex runs, unlike
        ' in the other readers.
        Me.Grid.RowCount = UBound(mang) + 2

        'Sap xep lai theo STT
        SortIndex()

        For kyhieu = 0 To UBound(mang)
            If kyhieu Mod 4000 = 0 Then Application.DoEvents()
            Me.ProgressBar1.Value = kyhieu
            ' MangXau is read right after TachXau: its first four fields give the name and three
            ' values stored in thousandths, so 1234567 becomes 1234.567.
            TachXau(mang(kyhieu))
            Me.Grid.Rows(kyhieu).HeaderCell.Value = CStr(kyhieu + 1)
            Me.Grid.Rows(kyhieu).Cells(id(0).id).Value = MangXau(0)
            Me.Grid.Rows(kyhieu).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 1000, "0.000")
            Me.Grid.Rows(kyhieu).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 1000, "0.000")
            Me.Grid.Rows(kyhieu).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 1000, "0.000")
            ' This format carries no id(4) value, so that cell is cleared.
            Me.Grid.Rows(kyhieu).Cells(id(4).id).Value = Nothing
        Next kyhieu

        Me.ProgressBar1.Visible = False

    End Sub

    Private Sub mnuTopconXYZMean_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTopconXYZMeanGTS.Click

        On Error Resume Next

        Dim kyhieu, ysci As Integer
        Dim tam As String
        Dim mang() As String

        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Topcon XYZ Mean|*.txt|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        'Sap xep lai theo STT
        SortIndex()

        If dlgCommonDialogOpen.FileName = "" Then Exit Sub

        'Mo file de doc du lieu
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub

        tam = ""

        Do Until EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            dong = Mid(dong, 2, Len(dong) - 6)
            tam = tam & dong
        Loop

        FileClose(1)

        ' Everything up to and including the first _+ is discarded. If there is no _+, InStr gives
        ' 0 and Mid from position 2 drops only the first character.
        kyhieu = InStr(1, tam, "_+", CompareMethod.Text)

        tam = Mid(tam, kyhieu + 2, Len(tam))

        'Loai bo U14 W15 / Thay _, = chuoi rong

        If InStr(kyhieu, tam, "_ U", CompareMethod.Text) <> 0 Then ysci = 1
        ' The layout flag is set per marker, checked in the order U, W, /, so a later match
        ' overrides an earlier one. With no marker, ysci stays 0 and the loop below fills only the
        ' row headers.
        If InStr(kyhieu, tam, "_ W", CompareMethod.Text) <> 0 Then ysci = 2
        If InStr(kyhieu, tam, "_ /", CompareMethod.Text) <> 0 Then ysci = 3

        tam = Replace(tam, "_ U", "")
        tam = Replace(tam, "_ W", "")
        tam = Replace(tam, "_ /", "")
        ' Replace compares case-sensitively here, so every lowercase m in the text is removed.
        tam = Replace(tam, "m", "")

        tam = Replace(tam, "*", " ")
        tam = Replace(tam, "_,", " ")
        ' Putting a space before every + and - gives each signed number its own field. It also
        ' turns each record break _+ into _ +, which is what the Split below looks for.
        tam = Replace(tam, "+", " +")
        tam = Replace(tam, "-", " -")
        mang = Split(tam, "_ +")

        Me.ProgressBar1.Visible = True
        Me.ProgressBar1.Minimum = 0
        Me.ProgressBar1.Maximum = UBound(mang) + 1

        Me.Grid.RowCount = UBound(mang) + 2


        For kyhieu = 0 To UBound(mang)
            If kyhieu Mod 4000 = 0 Then Application.DoEvents()
            Me.ProgressBar1.Value = kyhieu
            TachXau(mang(kyhieu))
            ' The MangXau filled by TachXau is replaced at once by a split on single spaces, so
            ' field positions count every space, including empty fields from doubled spaces.
            MangXau = Split(mang(kyhieu), " ", , CompareMethod.Binary)

            Me.Grid.Rows(kyhieu).HeaderCell.Value = CStr(kyhieu + 1)

            If ysci = 1 Then
                Me.Grid.Rows(kyhieu).Cells(id(0).id).Value = MangXau(0)
                Me.Grid.Rows(kyhieu).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 1000, "0.000")
                Me.Grid.Rows(kyhieu).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 1000, "0.000")
                Me.Grid.Rows(kyhieu).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 1000, "0.000")

                Me.Grid.Rows(kyhieu).Cells(id(4).id).Value = MangXau(5)

            End If

            ' Layout W takes values from fields 3 to 5 in ten-thousandths and the extra value from
            ' field 9, so 12345678 becomes 1234.568. Layouts U and / use fields 1 to 3 and field
            ' 5, with U in thousandths and / in ten-thousandths.
            If ysci = 2 Then
                Me.Grid.Rows(kyhieu).Cells(id(0).id).Value = MangXau(0)
                Me.Grid.Rows(kyhieu).Cells(id(1).id).Value = Format(Val(MangXau(3)) / 10000, "0.000")
                Me.Grid.Rows(kyhieu).Cells(id(2).id).Value = Format(Val(MangXau(4)) / 10000, "0.000")
                Me.Grid.Rows(kyhieu).Cells(id(3).id).Value = Format(Val(MangXau(5)) / 10000, "0.000")

                Me.Grid.Rows(kyhieu).Cells(id(4).id).Value = MangXau(9)

            End If

            If ysci = 3 Then
                Me.Grid.Rows(kyhieu).Cells(id(0).id).Value = MangXau(0)
                Me.Grid.Rows(kyhieu).Cells(id(1).id).Value = Format(Val(MangXau(1)) / 10000, "0.000")
                Me.Grid.Rows(kyhieu).Cells(id(2).id).Value = Format(Val(MangXau(2)) / 10000, "0.000")
                Me.Grid.Rows(kyhieu).Cells(id(3).id).Value = Format(Val(MangXau(3)) / 10000, "0.000")

                Me.Grid.Rows(kyhieu).Cells(id(4).id).Value = MangXau(5)

            End If

        Next kyhieu

        Me.ProgressBar1.Visible = False

    End Sub

    Private Sub mnuLeicaIDX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLeicaIDX.Click

        On Error Resume Next

        Dim countND As Integer
        Dim mang() As String

        'Doc toa do idx Leica
        With dlgCommonDialogOpen
            .Title = "Mở tệp toạ độ điểm "
            .Filter = "Tọa độ Leica (idx)|*.idx|Tệ văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        'Sap xep lai theo STT
        SortIndex()

        If dlgCommonDialogOpen.FileName = "" Then Exit Sub

        'Mo file de doc du lieu
        Err.Clear()
        FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
        If Err.Number <> 0 Then Exit Sub

        countND = 0
        Do Until EOF(1)
            dong = LineInput(1)

            ' Tabs and double quotes are stripped before splitting on commas, so a quoted field
            ' cannot hold a comma.
            dong = dong.Replace(vbTab, "")
            dong = dong.Replace(Chr(34), "")
            mang = Split(dong, ",")

            ' Only lines whose last field is exactly MEAS; or FIX; become points, and only when
            ' fields 2, 3 and 4 are non-blank. Field 1 is the name, field 3 goes to id(1), field 2
            ' to id(2), field 4 to id(3) and field 5 to id(4).
            If mang(UBound(mang)) = "MEAS;" Or mang(UBound(mang)) = "FIX;" Then
                If Trim(mang(2)) <> "" And Trim(mang(3)) <> "" And Trim(mang(4)) <> "" Then
                    countND = countND + 1
                    ' The grid grows by one row per accepted point and always keeps one spare row
                    ' after the last point.
                    Me.Grid.RowCount = countND + 1
                    Me.Grid.Rows(countND - 1).HeaderCell.Value = CStr(countND)
                    If countND Mod 2000 = 0 Then Application.DoEvents()
                    Me.Grid.Rows(countND - 1).Cells(id(0).id).Value = mang(1)
                    Me.Grid.Rows(countND - 1).Cells(id(1).id).Value = Format(Val(mang(3)), "0.000")
                    Me.Grid.Rows(countND - 1).Cells(id(2).id).Value = Format(Val(mang(2)), "0.000")
                    Me.Grid.Rows(countND - 1).Cells(id(3).id).Value = Format(Val(mang(4)), "0.000")
                    Me.Grid.Rows(countND - 1).Cells(id(4).id).Value = mang(5)
                End If
            Else
                ' A line ending in END THEMINFO stops reading, and any later lines are ignored.
                If mang(UBound(mang)) = "END THEMINFO" Then
                    Exit Do
                End If
            End If
        Loop

        FileClose(1)

    End Sub


End Class
