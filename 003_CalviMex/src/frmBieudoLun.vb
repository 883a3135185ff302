' Builds a settlement chart for monitored points from two grids: BangTgian holds one observation
' date per cycle, and Bangdiem holds one row per point with either a height or a settlement value
' for each cycle. Data is typed in or read from a text file by mnuDocsolieu_Click, and
' mnuLuusolieu_Click writes it back in the same line layout. The cycle-count box and the
' input-type combo reshape both grids. tbRun_Click first calls Soluong to store the number of
' filled dates and points in the shared fields nChuky and ndiem, then draws into frmDrawing.Draw.
' Thoigian turns each date into a month number, and that number fixes every x position on the
' chart.
Partial Friend Class frmBieudoLun
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The loop counters are form fields, so any handler that loops over i, ii or j overwrites
    ''' whatever value another method left there.
    ''' </summary>
    Dim i, ii, j As Short
    Dim ndiem As Short
    ''' <summary>
    ''' nChuky and ndiem are set either by Soluong or by reading a file, and tbRun_Click reads them
    ''' to size its arrays and loops.
    ''' </summary>
    Dim nChuky As Short
    Dim hEnt As Integer
    Dim LunMax, LunMin, KcachleMin, ThoigianMax, Thoigian1, Congdon, Kcachle As Double

    ''' <summary>
    ''' Both closing paths, the form's own close and mnuthoat_Click, dispose the form and end here,
    ''' which maximizes frmDocument again.
    ''' </summary>
    Private Sub frmBieudoLun_Disposed(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    Private Sub frmBieudoLun_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Each grid gets one more row or column than the value in the cycle-count box; column 0 of the
    ''' point grid holds the point name.
    ''' </summary>
    Private Sub frmBieudoLun_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Xoa bang
        BangTgian.Clear()
        'tao bảng thời gian
        BangTgian.RowCount = CInt(Val(Me.tbtxtnchuky.Text) + 1)
        BangTgian.Columns.Item(0).HeaderCell.Value = "Thời gian"
        BangTgian.Rows(1).HeaderCell.Value() = CStr(2)

        'xoa bang
        Bangdiem.Clear()
        Bangdiem.ColumnCount = CInt(Val(tbtxtnchuky.Text) + 1)
        Bangdiem.Columns.Item(0).HeaderCell.Value = "   Tên điểm"
        Bangdiem.Columns.Item(1).HeaderCell.Value = "H(C.kỳ 1)"
        Bangdiem.Columns.Item(2).HeaderCell.Value = "H(C.kỳ 2)"
        Me.tbCboTypeInput.Text = "Độ cao (H)"
    End Sub

    ''' <summary>
    ''' Both grids sit 90 units below the top and are 135 shorter than the form. The time grid keeps
    ''' a fixed strip 153 wide on the left, and the point grid fills the remaining width.
    ''' </summary>
    Private Sub frmBieudoLun_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.txtMota.Left = 10 'Left
        Me.txtMota.Width = Me.Width - 35 'Width
        Me.BangTgian.Top = 90 'Top
        Me.BangTgian.Left = 4 'Left
        Me.BangTgian.Width = 153 'Width
        Me.BangTgian.Height = Me.Height - 135  'Height
        Me.Bangdiem.Top = 90 'Top
        Me.Bangdiem.Left = 163 'Left
        Me.Bangdiem.Width = Me.Width - 190  'Width
        Me.Bangdiem.Height = Me.Height - 135  'Height
    End Sub

    ''' <summary>
    ''' Counts filled rows from the top of each grid by their first cell and stops at the first
    ''' empty one, so a blank date or name hides every row after it. Example: if rows 0, 1 and 3
    ''' hold dates, nChuky becomes 2.
    ''' </summary>
    Private Sub Soluong()
        'nChuky : So chu ky; nDiem: So diem
        ndiem = 0
        nChuky = 0
        For i = 0 To BangTgian.RowCount - 1
            If BangTgian.Rows(i).Cells(0).Value <> Nothing Then
                nChuky = nChuky + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To (Bangdiem.RowCount - 1)
            If Bangdiem.Rows(i).Cells(0).Value <> Nothing Then
                ndiem = ndiem + 1
            Else
                Exit For
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Turns "d/m/y" or "m/y" into a count of months, with a day counted as one thirtieth of a
    ''' month, so subtracting two results gives the span in months. Example: "5/8/2002" gives 5/30 +
    ''' 8 + 2002*12 = 24032.17, and "5/2004" gives 5 + 2004*12 = 24053.
    ''' </summary>
    Private Function Thoigian(ByRef ngay_thang_nam As String) As Double
        Dim vitri As Short
        vitri = InStr(1, ngay_thang_nam, "/", CompareMethod.Text)
        Dim Ngay, Thang, Nam As Short
        Dim hamso As String
        ' Mid takes the text up to and including the slash, "5/", which Val reads as 5.
        Ngay = CShort(Val(Mid(ngay_thang_nam, 1, vitri)))
        hamso = Mid(ngay_thang_nam, vitri + 1, Len(ngay_thang_nam))
        hamso = Trim(hamso)
        ' With no second slash, the first number is taken as the month and the day as 0. A plain
        ' year with no slash at all gives Thang 0, so the result is the year times 12.
        vitri = InStr(1, hamso, "/", CompareMethod.Text)
        'Truong hop thang 5/2004
        If vitri = 0 Then Thang = Ngay : Ngay = 0 : Nam = CShort(Val(hamso))
        'Truong hop ngay 5/8/2002
        If vitri > 0 Then
            Thang = CShort(Val(Mid(hamso, 1, vitri)))
            Nam = CShort(Val(Mid(hamso, vitri + 1, Len(hamso))))
        End If
        Thoigian = Ngay / 30 + Thang + Nam * 12
    End Function
    ''' <summary>
    ''' The file's first line is the description, the second holds the dates, and each later line is
    ''' a point, read until a blank line or the end of the file. Under On Error Resume Next a
    ''' failing statement is skipped and the next one runs.
    ''' </summary>
    Public Sub mnuDocsolieu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDocsolieu.Click
        On Error Resume Next
        Dim strSolieu As String
        'Mo tep du lieu
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            txtMota.Text = LineInput(1)
            'doc thoi gian: Ngay thang nam
            strSolieu = LineInput(1)
            TachXau(strSolieu)

            ' The number of dates on the second line sets the cycle count. When this changes the
            ' box's value, tbtxtnchuky_TextChanged runs and reshapes both grids for the current
            ' input type before any point row is filled.
            nChuky = CShort(UBound(MangXau) + 1)
            tbtxtnchuky.Text = nChuky
            For j = 0 To nChuky - 1
                BangTgian.Rows(j).Cells(0).Value = (MangXau(j))
            Next j

            'Doc so lieu bang diem
            ndiem = 0
            Do While Not EOF(1)
                strSolieu = LineInput(1)
                strSolieu = Trim(strSolieu)
                If strSolieu = "" Then Exit Do
                ndiem = ndiem + 1
                ' The row count grows by one per point, so one spare row always stays after the
                ' last point read.
                Bangdiem.RowCount = ndiem + 1
                Bangdiem.Rows(ndiem - 1).HeaderCell.Value = ndiem

                TachXau(strSolieu)
                ' The field count picks the mode. nChuky fields means settlement, nChuky + 1
                ' fields means height, and any other count leaves the new row empty. Example: with
                ' 3 dates, 3 fields mean settlement and 4 mean height.
                If UBound(MangXau) = nChuky - 1 Then
                    tbCboTypeInput.Text = "Độ lún (S)"
                    For j = 0 To nChuky - 1
                        Bangdiem.Rows(ndiem - 1).Cells(j).Value = MangXau(j)
                    Next j
                Else
                    If UBound(MangXau) = nChuky Then
                        tbCboTypeInput.Text = "Độ cao (H)"
                        For j = 0 To nChuky
                            Bangdiem.Rows(ndiem - 1).Cells(j).Value = MangXau(j)
                        Next j
                    End If
                End If
            Loop
            FileClose(1)
        End If
    End Sub

    ''' <summary>
    ''' Writes the description, then the dates joined by four spaces, then each point row's filled
    ''' cells joined by six spaces. This is the line layout mnuDocsolieu_Click reads back.
    ''' </summary>
    Public Sub mnuLuusolieu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLuusolieu.Click
        'Luu so lieu ra tep dang SL
        On Error Resume Next
        With DlgCommonDialogSave
            .Title = "Lưu tệp tin toạ độ XYH "
            .Filter = "Tệp toạ độ XYH (*.DAT)|*.DAT|Tệp toạ độ XYH (*.XYH)|*.XYH|Tệp văn bản TXT(*.TXT)|*.TXT|"
            .FileName = ""
            .FilterIndex = 1
            .ShowDialog()
        End With
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        PrintLine(1, txtMota.Text)
        For i = 0 To BangTgian.RowCount - 1
            If BangTgian.Rows(i).Cells(0).Value <> Nothing Then
                ' The date line ends at row RowCount - 2, the row before the grid's last row, and
                ' only that row adds the newline.
                If i < BangTgian.RowCount - 2 Then Print(1, BangTgian.Rows(i).Cells(0).Value.ToString + "    ")
                If i = BangTgian.RowCount - 2 Then Print(1, BangTgian.Rows(i).Cells(0).Value.ToString + vbNewLine)

            End If
        Next i
        For i = 0 To Bangdiem.RowCount - 1
            For j = 0 To Bangdiem.ColumnCount - 1
                If Bangdiem.Rows(i).Cells(j).Value <> Nothing Then
                    ' Only the cell in the last column ends its line with a newline.
                    If j < Bangdiem.ColumnCount - 1 Then Print(1, Bangdiem.Rows(i).Cells(j).Value.ToString + "      ")
                    If j = Bangdiem.ColumnCount - 1 Then Print(1, Bangdiem.Rows(i).Cells(j).Value.ToString + vbNewLine)
                End If
            Next j
        Next i
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Repeats the grid setup done when the form loads, and also clears the description.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        'Xoa bang
        txtMota.Text = ""
        BangTgian.Clear()
        'tao bảng thời gian
        BangTgian.RowCount = CInt(Val(tbtxtnchuky.Text)) + 1
        BangTgian.Columns.Item(0).HeaderCell.Value = "Thời gian"
        BangTgian.Rows(1).HeaderCell.Value() = 2

        'xoa bang
        Bangdiem.Clear()
        Bangdiem.ColumnCount = CInt(Val(tbtxtnchuky.Text)) + 1
        Bangdiem.Columns.Item(0).HeaderCell.Value = "   Tên điểm"
        Bangdiem.Columns.Item(1).HeaderCell.Value = "H(C.kỳ 1)"
        Bangdiem.Columns.Item(2).HeaderCell.Value = "H(C.kỳ 2)"
        tbCboTypeInput.Text = "Độ cao (H)"
    End Sub

    Private Sub mnuthoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub

    Private Sub mnuHuongdan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHuongdan.Click
        Dim ThuMucHienHanh As String
        ' Opens help.chm from the program's own folder in the Windows HTML Help viewer.
        ThuMucHienHanh = My.Application.Info.DirectoryPath + "\help.chm"
        Shell("hh.exe " & ThuMucHienHanh, AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' A value under 2 leaves both grids unchanged. In either mode the time grid gets n + 1 rows
    ''' with row headers 1 to n.
    ''' </summary>
    Private Sub tbtxtnchuky_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtxtnchuky.TextChanged
        If Val(tbtxtnchuky.Text) < 2 Then Exit Sub
        If tbCboTypeInput.Text = "Độ lún (S)" Then
            'tao bảng thờ gian
            BangTgian.RowCount = CInt(Val(tbtxtnchuky.Text) + 1)
            For i = 0 To BangTgian.RowCount - 2
                BangTgian.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next i
            'tao bang diem
            Bangdiem.ColumnCount = CInt(Val(tbtxtnchuky.Text))
            For i = 1 To (Bangdiem.ColumnCount - 1)
                Bangdiem.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Bangdiem.Columns(i).HeaderCell.Value = "S(mm) C.kỳ " & i + 1
            Next i
        Else
            If tbCboTypeInput.Text = "Độ cao (H)" Then
                ' Tao bang thoi gian
                BangTgian.RowCount = CInt(Val(tbtxtnchuky.Text) + 1)
                For i = 0 To BangTgian.RowCount - 2
                    BangTgian.Rows(i).HeaderCell.Value = CStr(i + 1)
                Next i
                'tao bang diem
                Bangdiem.ColumnCount = CInt(Val(tbtxtnchuky.Text) + 1)
                For i = 1 To (Bangdiem.ColumnCount - 1)
                    Bangdiem.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    Bangdiem.Columns(i).HeaderCell.Value = "H(m) C.kỳ " & i
                Next i
            End If
        End If
    End Sub

    Private Sub tbtxtScalY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtxtScalY.Click
        Me.tbtxtScalY.SelectAll()
    End Sub
    Private Sub tbtxtScalX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbtxtScalX.Click
        Me.tbtxtScalX.SelectAll()
    End Sub

    ''' <summary>
    ''' Reshapes only the point grid. Any combo text other than the settlement entry gets the height
    ''' layout.
    ''' </summary>
    Private Sub tbCboTypeInput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbCboTypeInput.SelectedIndexChanged
        If tbCboTypeInput.Text = "Độ lún (S)" Then
            'tao bang diem
            Bangdiem.ColumnCount = CInt(Val(tbtxtnchuky.Text))
            For i = 1 To (Bangdiem.ColumnCount - 1)
                Bangdiem.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Bangdiem.Columns(i).HeaderCell.Value = "S(mm) C.kỳ " & i + 1
            Next i
        Else
            'tao bang diem
            Bangdiem.ColumnCount = CInt(Val(tbtxtnchuky.Text) + 1)
            For i = 1 To (Bangdiem.ColumnCount - 1)
                Bangdiem.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Bangdiem.Columns(i).HeaderCell.Value = "H(m) C.kỳ " & i
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Draws the chart. A cycle's x is 1000 + (its month number − the first date's + Chieudocot) ×
    ''' tbtxtScalY, and its y is the panel top + millimetres × tbtxtScalX. Point panels stack
    ''' downward from y 980.
    ''' </summary>
    Private Sub tbRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRun.Click
        Dim x1, y1, x2, y2, x3, y3 As Double
        ' These locals shadow the form fields of the same names, so drawing leaves those fields
        ' untouched.
        Dim Congdon, Kcachle As Double
        Soluong()
        ' Without a date in the first row of BangTgian there is nothing to draw.
        If nChuky = 0 Then Exit Sub
        Dim styleIndex As Integer
        Dim Chieudocot As Double
        Dim Vitricot As Double
        ' Per point, these hold the x and y of each cycle's vertex on the curve.
        Dim Vtcot(0 To nChuky) As Double
        Dim Toado_YX(0 To nChuky) As Double
        'Khoi dong chuong trinh trong VeCad
        frmDrawing.Show()
        'Khoi dong man hinh moi
        frmDrawing.Draw.FileNew()
        'Duong net dut
        frmDrawing.Draw.PutLwDisplay(-1)
        frmDrawing.Draw.AddLinetype("Netcham", "A,0,-3", "*ACAD_ISO07W100,ISO dot . . . . . . . . . . . . . . . . . . . .")
        ' Row 0 and row nChuky-1 of BangTgian hold dates, as Soluong counts them.
        Thoigian1 = Thoigian(BangTgian.Rows(0).Cells(0).Value.ToString)
        ThoigianMax = Thoigian(BangTgian.Rows(nChuky - 1).Cells(0).Value.ToString) - Thoigian1
        ' Chieudocot is the average span per cycle. It is used as a margin that shifts cycle 0 to
        ' the right of the origin at x 1000. Example: dates 5/2004, 11/2004 and 5/2005 give
        ' ThoigianMax 12 and Chieudocot 4; with a horizontal scale of 10, the cycles fall at x
        ' 1040, 1100 and 1160.
        Chieudocot = ThoigianMax / (nChuky)
        frmDrawing.Draw.AddLayer("BieudoLun", 7, 1, 1)

        'Tao kieu chu cao do
        styleIndex = frmDrawing.Draw.AddTStyle("VntimeH", ".vntimeH.vcf")
        frmDrawing.Draw.SetCurTStyle(styleIndex)
        'Hghi tieu de ban ve
        hEnt = frmDrawing.Draw.AddText2("BiÓu ®å lón - " & txtMota.Text, 1000 + (Chieudocot + ThoigianMax / 2) * (Val(tbtxtScalY.Text)), 1000 + 65, 0, 1, 6)
        frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
        frmDrawing.Draw.EntityPutColor(hEnt, 7)

        'Tao kieu chu thuong 
        styleIndex = frmDrawing.Draw.AddTStyle("Vntime", ".vntime.vcf")
        frmDrawing.Draw.SetCurTStyle(styleIndex)
        'Ve ty le

        hEnt = frmDrawing.Draw.AddText2("Tû lÖ : §øng : 1/" & tbtxtScalX.Text, 1000 + (Chieudocot + ThoigianMax / 2) * (Val(tbtxtScalY.Text)), 1000 + 50, 0, 2, 6)
        frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
        frmDrawing.Draw.EntityPutColor(hEnt, 7)                            '' -§éng , 0-ngang 1- dung 2- chuan
        hEnt = frmDrawing.Draw.AddText2("        Ngang: 1/" & tbtxtScalY.Text, 1000 + (Chieudocot + ThoigianMax / 2) * (Val(tbtxtScalY.Text)), 1000 + 40, 0, 2, 6)
        frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
        frmDrawing.Draw.EntityPutColor(hEnt, 7)

        'Ve truc hoanh

        hEnt = frmDrawing.Draw.AddLine(1000, 1000, 0, 1000 + (Chieudocot + ThoigianMax) * (Val(tbtxtScalY.Text)), 1000, 0)
        frmDrawing.Draw.EntityPutLayerID(hEnt, 2)

        ' Each cycle gets a tick from y 998 to 1002, its cycle label at 1003 and its date at 994.
        ' The i = 0 branch uses Chieudocot alone because the first date minus itself is 0.
        For i = 0 To nChuky - 1
            If i = 0 Then
                hEnt = frmDrawing.Draw.AddLine(1000 + Chieudocot * (Val(tbtxtScalY.Text)), 1000 + 2, 0, 1000 + Chieudocot * (Val(tbtxtScalY.Text)), 998, 0)  ''Dau vach
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 7)
                frmDrawing.Draw.EntityPutLineweight(hEnt, 10)
                hEnt = frmDrawing.Draw.AddText2("Chu kú " & i, 1000 + Chieudocot * (Val(tbtxtScalY.Text)), 1000 + 3, 0, 1, 4)
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 10)
                hEnt = frmDrawing.Draw.AddText2(Trim(BangTgian.Rows(i).Cells(0).Value.ToString), 1000 + Chieudocot * (Val(tbtxtScalY.Text)), 994, 0, 1, 4)
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 10)

            Else
                hEnt = frmDrawing.Draw.AddLine(1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text)), 1000 + 2, 0, 1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text)), 998, 0)  ''Dau vach
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 7)
                frmDrawing.Draw.EntityPutLineweight(hEnt, 10)
                hEnt = frmDrawing.Draw.AddText2("Chu kú " & i, 1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text)), 1000 + 3, 0, 1, 4)
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 10)
                hEnt = frmDrawing.Draw.AddText2(Trim(BangTgian.Rows(i).Cells(0).Value.ToString), 1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text)), 994, 0, 1, 4)
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 10)
            End If
        Next i
        Vitricot = 980
        For ii = 0 To (ndiem - 1)
            'Ve truc tung
            frmDrawing.Draw.SetCurLinetypeByID(1)
            ' Each point's own time axis runs half a margin past the last cycle, to 1180 in the
            ' example, and a filled arrowhead has its tip 10 further, at 1190.
            hEnt = frmDrawing.Draw.AddLine(1000, Vitricot, 0, 1000 + (1.5 * Chieudocot + ThoigianMax) * (Val(tbtxtScalY.Text)), Vitricot, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
            frmDrawing.Draw.EntityPutLineweight(hEnt, 30)
            frmDrawing.Draw.ClearVertices() '--Vecxo truc XY
            x1 = 1010 + (1.5 * Chieudocot + ThoigianMax) * (Val(tbtxtScalY.Text)) : y1 = Vitricot
            x2 = 1000 + (1.5 * Chieudocot + ThoigianMax) * (Val(tbtxtScalY.Text)) : y2 = Vitricot + 2
            x3 = 1000 + (1.5 * Chieudocot + ThoigianMax) * (Val(tbtxtScalY.Text)) : y3 = Vitricot - 2
            frmDrawing.Draw.AddVertex2(x1, y1, 0, 0, 1, 1) 'Vẽ đường
            frmDrawing.Draw.AddVertex2(x2, y2, 0, 0, 1, 1)
            frmDrawing.Draw.AddVertex2(x3, y3, 0, 0, 1, 1)
            hEnt = frmDrawing.Draw.AddPolyline(0, -1)
            frmDrawing.Draw.EntityPutFilled(hEnt, 1)
            hEnt = frmDrawing.Draw.AddText2("Th.gian", 1000 + 12 + (1.5 * Chieudocot + ThoigianMax) * (Val(tbtxtScalY.Text)), Vitricot, 0, 0, 5)
            frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
            frmDrawing.Draw.EntityPutColor(hEnt, 7)
            For i = 0 To nChuky - 1

                ' In height mode, metres become millimetres measured from cycle 1. Heights 10.512,
                ' 10.508 and 10.501 give Kcachle 0, −4 and −11 and Congdon −11. In settlement
                ' mode, values are read as they are from cells 0 to nChuky − 1.
                If tbCboTypeInput.Text = "Độ cao (H)" Then
                    ' Congdon is the change in mm from cycle 1 (column 1) to the last cycle in height
                    ' mode, or the last settlement column in settlement mode. It sets the depth of
                    ' each point panel, the vertical arrow and the tick range below.
                    Congdon = (Val(Bangdiem.Rows(ii).Cells(nChuky).Value) - Val(Bangdiem.Rows(ii).Cells(1).Value)) * 1000 : Kcachle = (Val(Bangdiem.Rows(ii).Cells(i + 1).Value) - Val(Bangdiem.Rows(ii).Cells(1).Value)) * 1000
                Else
                    Congdon = Val(Bangdiem.Rows(ii).Cells(nChuky - 1).Value) : Kcachle = Val(Bangdiem.Rows(ii).Cells(i).Value)
                End If
                ' The point name sits just right of the last cycle, at the panel's depth. It is
                ' added again on every cycle pass.
                hEnt = frmDrawing.Draw.AddText2(Bangdiem.Rows(ii).Cells(0).Value, 1000 + 2 + (Chieudocot + ThoigianMax) * (Val(tbtxtScalY.Text)), Vitricot + Congdon * (Val(tbtxtScalX.Text)), 0, 0, 8, 1, 0, 1) 'ghi so hieu diem
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 7)
                frmDrawing.Draw.ClearVertices()
                ' Cycle 0 also draws the panel's vertical axis at x 1000, with its arrowhead and a
                ' rotated label at half the depth. Example: top 980, Congdon −11, scale 2 put the
                ' axis end at 938, the arrow tip at 928 and the label at 969.
                If i = 0 Then
                    frmDrawing.Draw.SetCurLinetypeByID(4)
                    hEnt = frmDrawing.Draw.AddLine(1000 + Chieudocot * (Val(tbtxtScalY.Text)), Vitricot, 0, 1000 + Chieudocot * (Val(tbtxtScalY.Text)), (Vitricot) + Kcachle * (Val(tbtxtScalX.Text)), 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                    frmDrawing.Draw.EntityPutColor(hEnt, 169)
                    frmDrawing.Draw.EntityPutLineweight(hEnt, 10)
                    Toado_YX(0) = 1000 + Chieudocot * (Val(tbtxtScalY.Text))
                    Vtcot(0) = Vitricot

                    frmDrawing.Draw.SetCurLinetypeByID(1)
                    hEnt = frmDrawing.Draw.AddLine(1000, Vitricot, 0, 1000, (Vitricot) + Congdon * (Val(tbtxtScalX.Text)) - 20, 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                    frmDrawing.Draw.EntityPutLineweight(hEnt, 30)
                    frmDrawing.Draw.ClearVertices() '--Ve mui ten
                    x1 = 1000 : y1 = (Vitricot) + Congdon * (Val(tbtxtScalX.Text)) - 30
                    x2 = 1000 + 2 : y2 = (Vitricot) + Congdon * (Val(tbtxtScalX.Text)) - 20
                    x3 = 1000 - 2 : y3 = (Vitricot) + Congdon * (Val(tbtxtScalX.Text)) - 20
                    frmDrawing.Draw.AddVertex2(x1, y1, 0, 0, 1, 1) 'Vẽ đường
                    frmDrawing.Draw.AddVertex2(x2, y2, 0, 0, 1, 1)
                    frmDrawing.Draw.AddVertex2(x3, y3, 0, 0, 1, 1)
                    hEnt = frmDrawing.Draw.AddPolyline(0, -1)
                    frmDrawing.Draw.EntityPutFilled(hEnt, 1)

                    hEnt = frmDrawing.Draw.AddText2("§é  lón  ( mm )", 1020 - 40, (Vitricot) + Congdon * (Val(tbtxtScalX.Text)) / 2, 0, 1, 5, 1, 3 * System.Math.PI / 2)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                    frmDrawing.Draw.EntityPutColor(hEnt, 7)
                Else
                    frmDrawing.Draw.SetCurLinetypeByID(4)
                    ' Each later cycle draws a drop line from the panel top to its value and a
                    ' leader back to x 1000 at that depth, then records the curve vertex.
                    hEnt = frmDrawing.Draw.AddLine(1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text)), Vitricot, 0, 1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text)), (Vitricot) + Kcachle * (Val(tbtxtScalX.Text)), 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                    frmDrawing.Draw.EntityPutColor(hEnt, 169)
                    frmDrawing.Draw.EntityPutLineweight(hEnt, 10)

                    hEnt = frmDrawing.Draw.AddLine(1000, (Vitricot) + Kcachle * (Val(tbtxtScalX.Text)), 0, 1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text)), (Vitricot) + Kcachle * (Val(tbtxtScalX.Text)), 0)
                    frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                    frmDrawing.Draw.EntityPutColor(hEnt, 169)
                    frmDrawing.Draw.EntityPutLineweight(hEnt, 10)


                    Toado_YX(i) = 1000 + (Thoigian(Trim(BangTgian.Rows(i).Cells(0).Value.ToString)) - Thoigian1 + Chieudocot) * (Val(tbtxtScalY.Text))
                    Vtcot(i) = (Vitricot) + Kcachle * (Val(tbtxtScalX.Text))
                End If

            Next i

            ' When nChuky is 2 or more, the last pass of the loop above cleared the vertex list
            ' and added no vertex, so the curve is built only from these recorded points.
            For i = 0 To nChuky - 1
                frmDrawing.Draw.AddVertex2(Toado_YX(i), Vtcot(i), 0, 5, 1, 1)
            Next i


            frmDrawing.Draw.SetCurLinetypeByID(1)
            hEnt = frmDrawing.Draw.AddPolyline(99, 0)
            frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
            frmDrawing.Draw.EntityPutColor(hEnt, 10)

            'Bu dong giua hai duong ruang vaf thoi gian
            frmDrawing.Draw.SetCurLinetypeByID(1)
            ' Ticks fall every tbtxtey millimetres below the panel top and are labelled −i × step.
            ' Example: step 5 and Congdon −11 draw ticks 00, −05 and −10, because 3 × 5 = 15
            ' exceeds 11. A positive Congdon draws only the zero tick.
            i = 0
            Do
                hEnt = frmDrawing.Draw.AddLine(1000 - 8, (Vitricot) - Val(tbtxtey.Text) * (i) * (Val(tbtxtScalX.Text)), 0, 1000 + 1, (Vitricot) - Val(tbtxtey.Text) * (i) * (Val(tbtxtScalX.Text)), 0)
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 7)
                frmDrawing.Draw.EntityPutLineweight(hEnt, 10)
                hEnt = frmDrawing.Draw.AddText2(Format(-i * (Val(tbtxtey.Text)), "00"), 1000 - 1, (Vitricot) - Val(tbtxtey.Text) * (i) * (Val(tbtxtScalX.Text)), 0, 2, 5)
                frmDrawing.Draw.EntityPutLayerID(hEnt, 2)
                frmDrawing.Draw.EntityPutColor(hEnt, 7)
                i = i + 1
            ' An empty or zero tick step draws the zero tick only.
            Loop Until (i) * (Val(tbtxtey.Text)) > -Congdon Or Val(tbtxtey.Text) <= 0
            ' The next panel starts 50 below this panel's depth; the example gives 980 − 22 − 50 =
            ' 908.
            Vitricot = Vitricot + Congdon * (Val(tbtxtScalX.Text)) - 50
        Next ii
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Regen()
        frmDrawing.Draw.Execute(102)
    End Sub

    ''' <summary>
    ''' The toolbar buttons reuse the menu handlers, so both paths behave the same.
    ''' </summary>
    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        mnutaoluoimoi_Click(sender, e)
    End Sub
    Private Sub tbOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOpenFile.Click
        mnuDocsolieu_Click(sender, e)
    End Sub
    Private Sub tbSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSaveFile.Click
        mnuLuusolieu_Click(sender, e)
    End Sub

    Private Sub BangTgian_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles BangTgian.RowsAdded
    End Sub
    ''' <summary>
    ''' Selecting date row k moves the point grid's current cell to its first row, in column k in
    ''' settlement layout or column k + 1 in height layout, which is the column for that cycle in
    ''' each layout. Errors, such as there being no current row, are skipped.
    ''' </summary>
    Private Sub BangTgian_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BangTgian.SelectionChanged
        On Error Resume Next
        ''Chọn dữ liệu dòng bảng điểm  theo dòng bảng thời gian
        With Bangdiem
            If Me.tbCboTypeInput.Text = "Độ lún (S)" Then
                .CurrentCell = .Item(BangTgian.CurrentRow.Index, 0)
            Else
                .CurrentCell = .Item(BangTgian.CurrentRow.Index + 1, 0)
            End If
        End With
    End Sub
End Class
