Partial Friend Class frmMatcat
    Inherits System.Windows.Forms.Form

    Private Sub tbSaveFile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSaveFile.ButtonClick
        ' Any failing statement is skipped and the next one runs, so FileClose below is still
        ' reached after a write error.
        On Error Resume Next
        Dim dophut As Integer
        Dim dogoc As Integer
        Dim tgiay As Double
        Dim radian As Double
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.dat)|*.dat|Tệp văn bản (*.TXT)|*.TXT|Tệp định rạng nova (*.ntd)|*.ntd|Tất cả tệp ( *.* )|*.*"
            ' Filter indices count from 1, so 3 preselects the .ntd entry.
            .FilterIndex = 3
            .FileName = ""
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        ' File number 10 must match every PrintLine and the FileClose below.
        FileOpen(10, DlgCommonDialogSave.FileName, OpenMode.Output)

        mruList.AddItem(DlgCommonDialogSave.FileName)

        Select Case DlgCommonDialogSave.FilterIndex
            Case 1 ' File dat
                ' Saving as .dat also switches the form to the single-distance option.
                OptTD_KCdon.Checked = True
                For i = 1 To BangTD.RowCount
                    ' Rows missing any of the first three cells are skipped.
                    If (BangTD.Rows(i - 1).Cells(0).Value <> Nothing And BangTD.Rows(i - 1).Cells(1).Value <> Nothing And BangTD.Rows(i - 1).Cells(2).Value <> Nothing) Then

                        ' Column 3 holds the angle as three space-separated parts that TachXau
                        ' splits into MangXau(0..2).
                        mdString.dong = Trim(BangTD.Rows(i - 1).Cells(3).Value)
                        'Tách xâu
                        mdString.TachXau(mdString.dong)
                        ' Parts missing from the cell count as 0, not as the previous row's.
                        ReDim Preserve mdString.MangXau(2)
                        'Lấy vì trị của xâu
                        dophut = Val(mdString.MangXau(0))
                        dogoc = Val(mdString.MangXau(1))
                        tgiay = Val(mdString.MangXau(2))
                        ' Degrees, minutes and seconds to radians, e.g. 90 30 0 gives 90.5 * pi /
                        ' 180 = 1.5795.
                        radian = (dophut + dogoc / 60 + tgiay / 3600) * Pi / 180
                        ' An angle within 0.00001 rad of 180 degrees is written with code 1 only;
                        ' every other angle adds its three parts after four spaces.
                        If Math.Abs(Pi - radian) < 0.00001 Then
                            ' A field of 15 characters or more is followed by one space, so the
                            ' fields stay apart.
                            PrintLine(10, Trim(BangTD.Rows(i - 1).Cells(0).Value) + Space(Math.Max(1, 15 - Len(Trim(BangTD.Rows(i - 1).Cells(0).Value)))) + Trim(BangTD.Rows(i - 1).Cells(1).Value) + Space(Math.Max(1, 15 - Len(Trim(BangTD.Rows(i - 1).Cells(1).Value)))) + Trim(BangTD.Rows(i - 1).Cells(2).Value) + Space(Math.Max(1, 15 - Len(Trim(BangTD.Rows(i - 1).Cells(2).Value)))) + "1")    ' Ghi đoạn văn bản vào tệp
                        Else
                            PrintLine(10, Trim(BangTD.Rows(i - 1).Cells(0).Value) + Space(Math.Max(1, 15 - Len(Trim(BangTD.Rows(i - 1).Cells(0).Value)))) + Trim(BangTD.Rows(i - 1).Cells(1).Value) + Space(Math.Max(1, 15 - Len(Trim(BangTD.Rows(i - 1).Cells(1).Value)))) + Trim(BangTD.Rows(i - 1).Cells(2).Value) + Space(Math.Max(1, 15 - Len(Trim(BangTD.Rows(i - 1).Cells(2).Value)))) + "1" + Space(4) & dophut & " " & dogoc & "  " & tgiay)    ' Ghi đoạn văn bản vào tệp
                        End If
                    End If
                Next i
            Case 2 ' File DN 

            Case 3 'File NTD
                PrintLine(10, "TDN" + Chr(9) & "Version 3.5")
                PrintLine(10, "SYMBOLS" & Chr(9) & "ND" & Chr(9) & "TD" & Chr(9) & "P" & Chr(9) & "TC" & Chr(9) & "NC")
                ' The five flags are written as 1 or 0 in this fixed order after TYPEINPUT.
                PrintLine(10, "TYPEINPUT" + Chr(9) & IIf(OptTD_KCle.Checked, 1, 0) & Chr(9) & IIf(OptTN_KCle.Checked, 1, 0) & Chr(9) & IIf(chkCaodoTD.Checked, 1, 0) & Chr(9) & IIf(chkCaodoTDvoiCoc.Checked, 1, 0) & Chr(9) & IIf(chkCaodoTK.Checked, 1, 0))    ' Ghi đoạn văn bản vào tệp
                For i = 1 To BangTD.RowCount
                    If (BangTD.Rows(i - 1).Cells(0).Value <> Nothing And BangTD.Rows(i - 1).Cells(1).Value <> Nothing And BangTD.Rows(i - 1).Cells(2).Value <> Nothing) Then
                        mdString.dong = Trim(BangTD.Rows(i - 1).Cells(3).Value)
                        'Tách xâu
                        mdString.TachXau(mdString.dong)
                        ' Parts missing from the cell count as 0, not as the previous row's.
                        ReDim Preserve mdString.MangXau(2)
                        'Lấy vì trị của xâu
                        dophut = Val(mdString.MangXau(0))
                        dogoc = Val(mdString.MangXau(1))
                        tgiay = Val(mdString.MangXau(2))
                        radian = (dophut + dogoc / 60 + tgiay / 3600) * Pi / 180
                        ' An empty radius is written as 0: the reader takes two tabs in a row as one, which
                        ' would move the angle into the radius field.
                        PrintLine(10, "POLE" & Chr(9) & Trim(BangTD.Rows(i - 1).Cells(0).Value) + Chr(9) & Trim(BangTD.Rows(i - 1).Cells(1).Value) + Chr(9) & Trim(BangTD.Rows(i - 1).Cells(2).Value) + Chr(9) & "900000" + Chr(9) & IIf(Trim(BangTD.Rows(i - 1).Cells(BangTD.ColumnCount - 1).Value) = "", "0", Trim(BangTD.Rows(i - 1).Cells(BangTD.ColumnCount - 1).Value)) + Chr(9) & radian)    ' Ghi đoạn văn bản vào tệp
                        ' The side grids are read at the same row index as BangTD, so each must
                        ' have at least BangTD.RowCount rows.
                        For j = 0 To DataSTrai.ColumnCount - 1
                            ' A point is written only when both its offset and its elevation are
                            ' filled.
                            If (DataSTrai.Rows(i - 1).Cells(j).Value <> Nothing And DataHTrai.Rows(i - 1).Cells(j).Value <> Nothing) Then
                                ' Left offsets are written negated, e.g. 12.5 becomes -12.5; a
                                ' missing code becomes NOBLOCK, and both are followed by *0*.
                                PrintLine(10, "TARGETL" + Chr(9) & -Val(DataSTrai.Rows(i - 1).Cells(j).Value) & Chr(9) & DataHTrai.Rows(i - 1).Cells(j).Value & Chr(9) & IIf(DataMaTrai.Rows(i - 1).Cells(j).Value <> Nothing, DataMaTrai.Rows(i - 1).Cells(j).Value, "NOBLOCK") & "*0*" & Chr(9) & DataMTTrai.Rows(i - 1).Cells(j).Value)    ' Ghi đoạn văn bản vào tệp
                            End If
                        Next
                        For j = 0 To DataSPhai.ColumnCount - 1
                            If (DataSPhai.Rows(i - 1).Cells(j).Value <> Nothing And DataHPhai.Rows(i - 1).Cells(j).Value <> Nothing) Then
                                PrintLine(10, "TARGETR" + Chr(9) & DataSPhai.Rows(i - 1).Cells(j).Value & Chr(9) & DataHPhai.Rows(i - 1).Cells(j).Value & Chr(9) & IIf(DataMaPhai.Rows(i - 1).Cells(j).Value <> Nothing, DataMaPhai.Rows(i - 1).Cells(j).Value, "NOBLOCK") & "*0*" & Chr(9) & DataMTPhai.Rows(i - 1).Cells(j).Value)    ' Ghi đoạn văn bản vào tệp
                            End If
                        Next
                    End If
                Next
        End Select

        FileClose(10)    ' Đóng tệp

    End Sub
    Private Sub radBanve_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radBanve.CheckedChanged
        Dim iEndLayer As Integer
        If radBanve.Checked Then ' Vẽ vào trong autocad
            cboLayerEnt.Items.Clear()
            iEndLayer = frmDrawing.Draw.GetFirstLayer()
            ' Layer handles are walked until GetNextLayer returns 0.
            While iEndLayer
                cboLayerEnt.Items.Add(frmDrawing.Draw.LayerGetName(iEndLayer))
                iEndLayer = frmDrawing.Draw.GetNextLayer(iEndLayer)
            End While
            ' Only existing layer names can be chosen here, and the first one is preselected.
            cboLayerEnt.DropDownStyle = ComboBoxStyle.DropDownList
            If cboLayerEnt.Items.Count > 0 Then cboLayerEnt.Text = cboLayerEnt.Items(0).ToString
            Exit Sub
        Else
            cboLayerEnt.Items.Clear()
            cboLayerEnt.Items.Add("Km")
            cboLayerEnt.Items.Add("LT")
            ' In the other mode the list allows free text, with Km and LT as suggestions.
            cboLayerEnt.DropDownStyle = ComboBoxStyle.DropDown
            cboLayerEnt.Text = "Km"
            Exit Sub
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        LENH = 53
        chkCaodoTDvoiCoc.Checked = True
        frmDrawing.Draw.Execute(501)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub BangTNTrai_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles BangTNTrai.CellContentClick

    End Sub


    Structure Pline
        Dim x As Double 'X1
        Dim y As Double 'Y1
        Dim r As Double  ' He so bom x
    End Structure

    Structure Stake
        Dim Name As String  'Tên
        Dim hEnt As Integer 'Bien tro entityPro
        Dim Scdon As Double ' Số ct 0-1000000000 hoặc (0=<0 đến -1000000 hoặc + 1000000 đến -1000000000
        Dim H As Double     'Ct cao độ
        Dim R As Double 'Ct rộng
        Dim Rad As Double 'Góc xoay
    End Structure

    Structure Line_3D
        Dim x1 As Double 'X1
        Dim y1 As Double 'Y1
        Dim z1 As Double 'Z1 (cao độ 1)
        Dim x2 As Double 'X2
        Dim y2 As Double 'Y2
        Dim z2 As Double 'Z2 (cao độ 2)
        Dim Code As String 'Code
    End Structure

    Private Sub RecentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecentToolStripMenuItem.Click

    End Sub
 
End Class
