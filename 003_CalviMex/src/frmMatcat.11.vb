' Holds the event handlers of a form that reads and edits road survey tables (stakes, left and
' right side points) and links them to layers and entities in frmDrawing.Draw. Buttons store a
' command code in the shared LENH field before calling Draw.Execute, and the form minimizes for
' some of them so the drawing can be used. chkXemcoc checks that the drawing holds a polyline
' route, a "_GOC" entity and stake lines lying on the route, keeping the route in the shared
' EntPolyline and nVer. OpenNTD parses a text file line by line into BangTD and the eight side
' grids, which XoaBangTuyen empties first, and is reached from the open button and the
' recent-files list.
Partial Friend Class frmMatcat
    Inherits System.Windows.Forms.Form

    Private Sub txtMucSS_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMucSS.MouseDoubleClick
        Dim HienTai As Double
        ' Starts from stake row 0 and keeps the lowest value seen in BangTD column 2 and in every
        ' cell of DataHTrai and DataHPhai; empty cells are skipped so they do not count as zero.
        HienTai = Val(BangTD.Rows(0).Cells(2).Value)
        ' Cọc có cọc khác MS thì mới có nhu cầu tính mức san
        For i = 1 To BangTD.RowCount - 1
            If BangTD.Rows(i).Cells(2).Value <> Nothing Then
                If HienTai > Val(BangTD.Rows(i).Cells(2).Value) Then
                    HienTai = Val(BangTD.Rows(i).Cells(2).Value)
                End If

            End If
        Next i
        ' Tìm mức san trong cọc trái
        For i = 0 To DataHTrai.RowCount - 1
            For j = 0 To DataHTrai.ColumnCount - 1
                If DataHTrai.Rows(i).Cells(j).Value <> Nothing Then
                    If HienTai > Val(DataHTrai.Rows(i).Cells(j).Value) Then
                        HienTai = Val(DataHTrai.Rows(i).Cells(j).Value)
                    End If
                End If
            Next j
        Next i
        ' Tìm mức san trong cọc phải
        For i = 0 To DataHPhai.RowCount - 1
            For j = 0 To DataHPhai.ColumnCount - 1
                If DataHPhai.Rows(i).Cells(j).Value <> Nothing Then
                    If HienTai > Val(DataHPhai.Rows(i).Cells(j).Value) Then
                        HienTai = Val(DataHPhai.Rows(i).Cells(j).Value)
                    End If
                End If
            Next j
        Next i
        ' The result sits 3 below the lowest value found. For example, a lowest value of 12.4
        ' gives 9.4, shown as 9. Math.Round uses banker's rounding by default, so an exact .5 goes
        ' to the even whole number.
        txtMucSS.Text = Math.Round(HienTai - 3, 0)
    End Sub

    Private Sub CmdVeTuyen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdVeTuyen.Click
        ' This button and the next two pass the same argument to Execute, so the LENH value stored
        ' just before the call is the only thing here that tells them apart.
        LENH = 43
        Call frmDrawing.Draw.Execute(201)
        frmDrawing.Draw.PutPointMode(32)
        frmDrawing.Draw.PutPointSize(1)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub CmdVeTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdVeTD.Click
        LENH = 49
        Call frmDrawing.Draw.Execute(201)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub CmdVeTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdVeTN.Click
        LENH = 50
        Call frmDrawing.Draw.Execute(201)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub OptMotben_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptMotben.CheckedChanged
        ' The side group is enabled only while this option is checked.
        If OptMotben.Checked Then
            GrpChonben.Enabled = True
        Else
            GrpChonben.Enabled = False
        End If
    End Sub

    Private Sub btSelLayerTD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelLayerTD.Click
        ' Uses the same Execute argument as btSelLayerTN and the btChonLop buttons; LENH 44 to 48
        ' separates them.
        LENH = 44
        Call frmDrawing.Draw.Execute(501)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btSelLayerTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelLayerTN.Click
        LENH = 45
        Call frmDrawing.Draw.Execute(501)
        Me.WindowState = FormWindowState.Minimized
    End Sub


    Private Sub chkXemcoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkXemcoc.CheckedChanged
        'Quét tuyến
        If chkXemcoc.Checked Then
            Dim foundtuyen As Boolean = False
            ' The first polyline on a layer named after cboPlineName becomes the route; Exit While
            ' leaves only the entity loop, so a later layer with the same name can replace it.
            hLayer = frmDrawing.Draw.GetFirstLayer
            Dim ToaDoX_TT As Double, ToaDoY_TT As Double
            While hLayer <> 0
                If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text Then
                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                    While hEnt <> 0
                        If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                            foundtuyen = True
                            EntPolyline = hEnt 'Khẳng định đối tượng tuyến
                            nVer = frmDrawing.Draw.PlineGetNumVers(EntPolyline)
                            ' txtDCX_TD.Text is used as the number format string for the route
                            ' length.
                            txtSmax.Text = Format(frmDrawing.Draw.PlineGetLength(EntPolyline), txtDCX_TD.Text)
                            Exit While
                        End If
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End While
                End If
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            End While

            If foundtuyen = False Then
                MsgBox("Chưa có tuyến, tuyến chưa được tạo. Hãy chọn tuyến Polyline.", vbExclamation, "Cảnh báo")
                chkXemcoc.Checked = False
                Exit Sub
            End If

            'Quét gốc tuyến
            Dim gocTuyen As Integer
            Dim foundGoc As Boolean = False
            hLayer = frmDrawing.Draw.GetFirstLayer
            While hLayer <> 0
                ' Looks for an entity of type 1 on the layer named after the route with "_GOC"
                ' appended; the first such entity ends that layer's scan.
                If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text + "_GOC" Then
                    Dim dem As Integer
                    dem = 0
                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                    While hEnt <> 0
                        If frmDrawing.Draw.EntityGetType(hEnt) = 1 Then
                            dem = dem + 1
                            gocTuyen = hEnt
                            foundGoc = True
                            Exit While
                        End If
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                    End While
                    ' A "_GOC" layer with no such entity exits at once and unchecks the box, as
                    ' the other failures do.
                    If dem = 0 Then
                        MsgBox("Gốc tuyến chưa được chọn, Hãy chỉ gốc tuyến.", vbExclamation, "Cảnh báo")
                        chkXemcoc.Checked = False
                        Exit Sub
                    End If
                End If
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            End While
            ' Also covers a drawing with no "_GOC" layer at all, which the loop above never
            ' checks.
            If foundGoc = False Then
                MsgBox("Gốc tuyến chưa được chọn, Hãy chỉ gốc tuyến.", vbExclamation, "Cảnh báo")
                chkXemcoc.Checked = False
                Exit Sub
            End If

            'Quét cọc
            Dim X1, Y1, X2, Y2, Alfa1, Alfa2 As Double
            ' X1, Y1, X2 and Y2 are reused: first for a stake line's ends, then for each route
            ' segment's start and end points.
            Dim Rtd As Double, Rth As Double, hLayerCoc As Integer
            Dim foundcoc As Boolean = False
            hLayer = frmDrawing.Draw.GetFirstLayer
            While hLayer <> 0
                If frmDrawing.Draw.LayerGetName(hLayer) = cboPlineName.Text + "_COC" Then
                    hEnt = frmDrawing.Draw.LayerGetFirstEntity(hLayer)
                    While hEnt <> 0
                        ' Only line entities on the "_COC" layer are tested against the route;
                        ' other types are stepped past in the Else branch.
                        If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plLine Then
                            X2 = frmDrawing.Draw.LineGetX1(hEnt)
                            Y2 = frmDrawing.Draw.LineGetY1(hEnt)
                            X1 = frmDrawing.Draw.LineGetX2(hEnt)
                            Y1 = frmDrawing.Draw.LineGetY2(hEnt)
                            ' Which end of the line goes into which variable does not change the
                            ' midpoint.
                            ToaDoY_TT = (Y1 + Y2) / 2  'day Y
                            ToaDoX_TT = (X1 + X2) / 2  'day X
                            ' Walks segments 0 to nVer-2, each from vertex i to vertex i+1, so a
                            ' route with fewer than two vertices tests nothing.
                            For i = 0 To nVer - 2
                                Y2 = frmDrawing.Draw.PlineGetY(EntPolyline, i) 'Toa do diem truoc
                                X2 = frmDrawing.Draw.PlineGetX(EntPolyline, i) 'Toa do diem truoc
                                Y1 = frmDrawing.Draw.PlineGetY(EntPolyline, i + 1) 'Toa do diem sau
                                X1 = frmDrawing.Draw.PlineGetX(EntPolyline, i + 1) 'Toa do diem sau
                                ' A midpoint within 1e-7 of a segment's start vertex counts as a
                                ' stake on the route; Exit While then leaves the entity loop for
                                ' this layer.
                                If Math.Abs(Y2 - ToaDoY_TT) < 0.0000001 And Math.Abs(X2 - ToaDoX_TT) < 0.0000001 Then
                                    foundcoc = True
                                    hLayerCoc = hLayer
                                    hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                    Exit While
                                End If
                                Rtd = ToaDoY_TT - Y2
                                Rth = ToaDoX_TT - X2
                                ' Compares Alfa of the offset from the segment start to the
                                ' midpoint with Alfa of the segment itself; values equal within
                                ' 1e-7 count as a stake on the route.
                                Alfa1 = Alfa(Rtd, Rth)
                                Rtd = Y1 - Y2
                                Rth = X1 - X2
                                Alfa2 = Alfa(Rtd, Rth)
                                If Math.Abs(Alfa1 - Alfa2) < 0.0000001 Then
                                    foundcoc = True
                                    hLayerCoc = hLayer
                                    hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                                    Exit While
                                End If
                            Next i
                            ' After a non-matching line, every segment has been tried and the scan
                            ' moves to the next entity.
                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                        Else
                            hEnt = frmDrawing.Draw.LayerGetNextEntity(hLayer, hEnt)
                        End If
                    End While
                End If
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            End While
            ' One matching stake line is enough to keep the box checked.
            If foundcoc = False Then
                MsgBox("Chưa có cọc trên tuyến, Hãy phát sinh cọc trên tuyến.", vbExclamation, "Cảnh báo")
                chkXemcoc.Checked = False
            Else
            End If
        Else

        End If
    End Sub

    Private Sub chkGiaoDuong_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGiaoDuong.CheckedChanged
        If chkGiaoDuong.Checked Then
            cboLopDuong.Enabled = True
            btChonLopDuong.Enabled = True
            ' The list is rebuilt on each check so names do not pile up; the first item is a
            ' prompt, followed by every layer name in drawing order. The two handlers below do the
            ' same for their own lists.
            cboLopDuong.Items.Clear()
            cboLopDuong.Items.Add("Chọn lớp cần lọc")
            cboLopDuong.Text = "Chọn lớp cần lọc"
            hLayer = frmDrawing.Draw.GetFirstLayer
            While hLayer <> 0
                cboLopDuong.Items.Add(frmDrawing.Draw.LayerGetName(hLayer))
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            End While
        Else
            btChonLopDuong.Enabled = False
            cboLopDuong.Enabled = False
        End If
    End Sub

    Private Sub chkGiaoTuong_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGiaoTuong.CheckedChanged
        If chkGiaoTuong.Checked Then
            cboLopTuong.Enabled = True
            btChonLopTuong.Enabled = True
            cboLopTuong.Items.Clear()
            cboLopTuong.Items.Add("Chọn lớp cần lọc")
            cboLopTuong.Text = "Chọn lớp cần lọc"
            hLayer = frmDrawing.Draw.GetFirstLayer
            While hLayer <> 0
                cboLopTuong.Items.Add(frmDrawing.Draw.LayerGetName(hLayer))
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            End While
        Else
            cboLopTuong.Enabled = False
            btChonLopTuong.Enabled = False
        End If
    End Sub

    Private Sub chkGiaoNha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGiaoNha.CheckedChanged
        If chkGiaoNha.Checked Then
            cboLopNha.Enabled = True
            btChonLopNha.Enabled = True
            cboLopNha.Items.Clear()
            cboLopNha.Items.Add("Chọn lớp cần lọc")
            cboLopNha.Text = "Chọn lớp cần lọc"
            hLayer = frmDrawing.Draw.GetFirstLayer
            While hLayer <> 0
                cboLopNha.Items.Add(frmDrawing.Draw.LayerGetName(hLayer))
                hLayer = frmDrawing.Draw.GetNextLayer(hLayer)
            End While
        Else
            cboLopNha.Enabled = False
            btChonLopNha.Enabled = False
        End If
    End Sub

    Private Sub btChonLopDuong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChonLopDuong.Click
        ' Unlike btSelLayerTD and btSelLayerTN, these three buttons leave the form open.
        LENH = 46
        Call frmDrawing.Draw.Execute(501)
    End Sub

    Private Sub btChonLopTuong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChonLopTuong.Click
        LENH = 47
        Call frmDrawing.Draw.Execute(501)
    End Sub

    Private Sub btChonLopNha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChonLopNha.Click
        LENH = 48
        Call frmDrawing.Draw.Execute(501)
    End Sub

    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        XoaBangTuyen()
        ' Puts the cursor back on the first cell of the emptied stake table.
        BangTD.CurrentCell = BangTD(0, 0)
        ListBoxTD.Items.Clear()
        BangTNTrai.Clear()
        BangTNPhai.Clear()
    End Sub
    ''' <summary>
    ''' Empties the stake table and the four side tables of each side.
    ''' </summary>
    Private Sub XoaBangTuyen()
        BangTD.Clear()
        DataSTrai.Clear()
        DataHTrai.Clear()
        DataMaTrai.Clear()
        DataMTTrai.Clear()
        DataSPhai.Clear()
        DataHPhai.Clear()
        DataMaPhai.Clear()
        DataMTPhai.Clear()
    End Sub
    Sub OpenNTD(ByVal FileName As String)
        'Mở file ntd

        On Error Resume Next
        Dim SectionCD As Double, SectionDo As Short, SectionPhut As Short, SectionGiay As Double
        Dim colTrai As Short, colPhai As Short

        ' File number 1 is fixed, so only one file can be read this way at a time.
        FileOpen(1, FileName, OpenMode.Input)
        ' A file that cannot be opened (a recent entry since deleted) leaves the tables as they are.
        If Err.Number <> 0 Then Exit Sub
        ' Reached only when the open succeeded, so the recent list and the tables change together.
        mruList.AddItem(FileName)
        XoaBangTuyen()
        ' ii counts POLE lines read; row ii-1 of each grid belongs to the current stake.
        ii = 0
        Do Until EOF(1)
            dong = LineInput(1)
            dong = Trim(dong)
            ' A blank line ends the read; any lines after it are ignored.
            If dong = "" Then Exit Do
            ' TachXau splits the line into MangXau; field 0 holds the keyword chosen on below and
            ' the rest are its values.
            TachXau(dong)
            Select Case MangXau(0)
                ' TDN and SYMBOLS lines are read and ignored.
                Case "TDN"
                Case "SYMBOLS"
                Case "TYPEINPUT"
                    ' A 1 in field 1 or 2 clears the matching single-distance option, any other
                    ' value sets it; fields 3 and 5 set the two elevation boxes, and field 4 is
                    ' not read.
                    If Val(MangXau(1)) = 1 Then
                        OptTD_KCdon.Checked = False
                    Else
                        OptTD_KCdon.Checked = True
                    End If
                    If Val(MangXau(2)) = 1 Then
                        OptTN_KCdon.Checked = False
                    Else
                        OptTN_KCdon.Checked = True
                    End If
                    If Val(MangXau(3)) = 1 Then
                        chkCaodoTD.Checked = True
                    Else
                        chkCaodoTD.Checked = False
                    End If
                    If Val(MangXau(5)) = 1 Then
                        chkCaodoTK.Checked = True
                    Else
                        chkCaodoTK.Checked = False
                    End If
                Case "POLE"
                    ii = ii + 1
                    ' Side-point columns restart at 0 for each stake, so later TARGETL and TARGETR
                    ' lines fill the row of the most recent POLE.
                    colTrai = 0
                    colPhai = 0
                    ' All nine grids are sized together, one row beyond the stakes read, so the
                    ' side grids stay row-aligned with BangTD.
                    BangTD.RowCount = ii + 1
                    DataSTrai.RowCount = ii + 1
                    DataHTrai.RowCount = ii + 1
                    DataMaTrai.RowCount = ii + 1
                    DataMTTrai.RowCount = ii + 1

                    DataSPhai.RowCount = ii + 1
                    DataHPhai.RowCount = ii + 1
                    DataMaPhai.RowCount = ii + 1
                    DataMTPhai.RowCount = ii + 1

                    BangTD.Rows(ii - 1).HeaderCell.Value = CStr(ii)
                    BangTD.Rows(ii - 1).Cells(0).Value = MangXau(1)
                    BangTD.Rows(ii - 1).Cells(1).Value = Format(Val(MangXau(2)), txtDCX_TD.Text)
                    BangTD.Rows(ii - 1).Cells(2).Value = Format(Val(MangXau(3)), txtDCX_TD.Text)
                    ' A field 4 equal to 900000 leaves column 3 empty.
                    If Math.Abs(Val(MangXau(4)) - 900000) <> 0 Then
                        BangTD.Rows(ii - 1).Cells(3).Value = Format(Val(MangXau(4)), txtDCX_TD.Text)
                    End If

                    ' Field 6 is taken as radians and split into whole degrees, minutes and
                    ' rounded seconds. For example, 0.5 gives 28.6479 degrees, then 38 minutes and
                    ' 52.4 seconds, written as "28 38 52".
                    SectionCD = Val(MangXau(6)) * 180 / Pi
                    SectionDo = Fix(SectionCD)
                    SectionPhut = Fix((SectionCD - SectionDo) * 60)
                    SectionGiay = Math.Round(((SectionCD - SectionDo) * 60 - SectionPhut) * 60, 0, MidpointRounding.AwayFromZero)
                    ' Seconds that round up to 60 carry one minute, and 60 minutes carry one
                    ' degree; Math.Sign keeps the carry in the angle's direction for negative
                    ' values.
                    If Math.Abs(SectionGiay) >= 60 Then
                        SectionGiay = 0
                        SectionPhut = SectionPhut + Math.Sign(SectionCD)
                        If Math.Abs(SectionPhut) >= 60 Then
                            SectionPhut = 0
                            SectionDo = SectionDo + Math.Sign(SectionCD)
                        End If
                    End If
                    ' The angle goes in the second-to-last column and field 5 in the last,
                    ' whatever the column count is.
                    BangTD.Rows(ii - 1).Cells(BangTD.ColumnCount - 2).Value = CStr(SectionDo) + " " + Format(SectionPhut, "00") + " " + Format(SectionGiay, "00")
                    BangTD.Rows(ii - 1).Cells(BangTD.ColumnCount - 1).Value = Format(Val(MangXau(5)), txtDCX_TD.Text)

                Case "TARGETL"
                    ' Columns are added to all four left grids at once, so distance, height, code
                    ' and description cells of one point share an index.
                    If DataSTrai.ColumnCount - 1 < colTrai Then
                        DataSTrai.ColumnCount = colTrai + 1
                        DataHTrai.ColumnCount = colTrai + 1
                        DataMaTrai.ColumnCount = colTrai + 1
                        DataMTTrai.ColumnCount = colTrai + 1
                    End If
                    ' The distance is stored without its sign; the side is given by the keyword.
                    DataSTrai.Rows(ii - 1).Cells(colTrai).Value = Math.Abs(Val(MangXau(1)))
                    DataHTrai.Rows(ii - 1).Cells(colTrai).Value = Val(MangXau(2))
                    ' A code of "NOBLOCK*0*" leaves the code cell empty; otherwise "*0*" is
                    ' removed, so "COT*0*" becomes "COT".
                    If MangXau(3) <> "NOBLOCK*0*" Then
                        DataMaTrai.Rows(ii - 1).Cells(colTrai).Value = Trim(Replace(MangXau(3), "*0*", ""))
                    End If
                    ' A description is taken only when the line has exactly five fields.
                    If UBound(MangXau) = 4 Then
                        DataMTTrai.Rows(ii - 1).Cells(colTrai).Value = Trim(MangXau(4))
                    End If

                    colTrai = colTrai + 1
                Case "TARGETR"
                    ' Same layout as TARGETL, written to the four right-side grids with colPhai.
                    If DataSPhai.ColumnCount - 1 < colPhai Then
                        DataSPhai.ColumnCount = colPhai + 1
                        DataHPhai.ColumnCount = colPhai + 1
                        DataMaPhai.ColumnCount = colPhai + 1
                        DataMTPhai.ColumnCount = colPhai + 1
                    End If
                    DataSPhai.Rows(ii - 1).Cells(colPhai).Value = Math.Abs(Val(MangXau(1)))
                    DataHPhai.Rows(ii - 1).Cells(colPhai).Value = Val(MangXau(2))
                    If MangXau(3) <> "NOBLOCK*0*" Then
                        DataMaPhai.Rows(ii - 1).Cells(colPhai).Value = Trim(Replace(MangXau(3), "*0*", ""))
                    End If
                    If UBound(MangXau) = 4 Then
                        DataMTPhai.Rows(ii - 1).Cells(colPhai).Value = Trim(MangXau(4))
                    End If

                    colPhai = colPhai + 1
            End Select
        Loop
        FileClose(1)
        ' Switches to the second tab after loading.
        SSTab1.SelectedIndex = 1
    End Sub

    Private Sub tbOpenFile_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOpenFile.ButtonClick
        On Error Resume Next
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu ntd "
            .Filter = "Tệp Nova (*.ntd)|*.ntd|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Cancelling the dialog leaves the tables and the title unchanged.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            Call OpenNTD(DlgCommonDialogOpen.FileName)
            ' The title is set to the chosen path even when OpenNTD returned early on an open
            ' error.
            Me.Text = DlgCommonDialogOpen.FileName
        End If
    End Sub
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        On Error Resume Next
        ' Loads a file picked from the recent list the same way as the open button, and then
        ' brings the form forward.
        Call OpenNTD(mruPath)
        Me.Text = mruPath
        Me.Select()
    End Sub
End Class
