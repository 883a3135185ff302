' Turns survey adjustment output into this program's baseline, point and figure arrays, then calls
' the report and view routines, with one tab per source. The GPSPro handler reads a text report in
' one pass: each line read is tested against a series of section headers, and a matched section
' reads its own following lines. Several sections index into arrays that earlier sections fill, so
' the report's section order matters. The Compass tab locates the report files next to a chosen
' HTML file. The selected tab index is saved to the registry on closing and restored on load.
Imports Microsoft.Win32
Imports System.IO

Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    Private Sub CmdBientapTTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBientapTTC.Click
        ' Errors raised here or inside the called routines are ignored and the next statement
        ' runs; only Coloi can stop the sequence early.
        On Error Resume Next

        ' ncanhdo is cleared before the vector read and copied into ncanh afterwards, so the 3D
        ' adjustment read sees the count left by the vector read.
        ncanhdo = 0
        ReDim canh(0)
        ntgiac = 0
        ReDim tgiac(0)

        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        Coloi = False

        ReadVectorProcessTTC()
        ' DoEvents lets the progress bar and form repaint between the long steps.
        Application.DoEvents()

        ncanh = ncanhdo
        Read3DAdjustmentTTC()
        If Coloi Then Exit Sub
        Application.DoEvents()

        InKQBS(txtPathReportTTC.Text)

        XemDoHinh()
    End Sub

    Private Sub btEndTTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEndTTC.Click
        Me.Close()
    End Sub

    Private Sub btReadGPSPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReadGPSPro.Click
        With DlgCommonDialogOpen
            .Title = "Mở tệp kết quả bình sai phần mềm GPSPro"
            .Filter = "Tệp kết quả bình sai (*.txt)|*.txt|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        ' The report folder defaults to the folder of the chosen file.
        If DlgCommonDialogOpen.FileName <> "" Then
            txtPathReadGPSPro.Text = DlgCommonDialogOpen.FileName
            txtPathReportGPSPro.Text = Path.GetDirectoryName(DlgCommonDialogOpen.FileName)
        End If
    End Sub


    Private Sub CmdBientapGPSPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBientapGPSPro.Click
        ' With On Error Resume Next, a short line skips the failing statement and leaves the fields
        ' as they were, with no message. A file that cannot be opened, or one in which no baseline
        ' or no adjusted point is found, stops the run with a message.
        On Error Resume Next

        ' Every count and array is reset so that a second run does not append to the results of
        ' the first.
        ncanh = 0 : ReDim canh(0)
        ntgiac = 0 : ReDim tgiac(0)
        nBaselines = 0 : ReDim Baseline(0)
        ndiem = 0 : ReDim diem(0)
        Dim B As Integer
        Dim L As Double
        Dim D As Integer
        Dim S As Double

        Dim DD_i As String = " .....°"
        Dim mm_i As String = " ....'"


        Err.Clear()
        FileOpen(1, txtPathReadGPSPro.Text, OpenMode.Input)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub

        ' The first line is consumed here, so the loop below starts on line two; TenCT takes
        ' MangXau(0) after TachXau processes that line.
        dong = LineInput(1)
        TachXau(dong) : TenCT = MangXau(0)  'Line Input: đọc từng dòng
        nBaselines = 0

        Do While Not EOF(1)
            dong = Trim(LineInput(1)) 'Line Input: đọc từng dòng và loại khoảng trắng đầu dòng
            ' Runs of spaces are collapsed to one until none remain, so Split gives exactly one
            ' entry per field; the same step recurs in every section below.
            Do While InStr(dong, "  ") <> 0
                dong = Replace(dong, "  ", " ")
            Loop

            MangXau = Split(dong, " ")
            ' Lines with fewer than three fields skip all the header tests except the last one.
            ' Because sections reassign dong and MangXau as they read, later tests in the same
            ' pass compare against the last line a section read.
            If UBound(MangXau) > 1 Then
                If MangXau(1) = "Obs" Then
                    nBaselines = nBaselines + 1
                    ReDim Preserve Baseline(UBound(Baseline) + 1) 'Thêm 1 dòng cho mảng
                    ' For a first field of "A001-B002", dd takes "A001" and dc the four characters
                    ' after the hyphen, "B002".
                    i = InStr(1, MangXau(0), "-", CompareMethod.Text)
                    Baseline(nBaselines - 1).dd = Mid(MangXau(0), 1, 4)
                    Baseline(nBaselines - 1).dc = Mid(MangXau(0), i + 1, 4)
                    ' Two lines are skipped, and the third holds RATIO, RMS and the three
                    ' components as fields 1 to 5.
                    LineInput(1) : LineInput(1)
                    dong = LineInput(1)
                    Do While InStr(dong, "  ") <> 0
                        dong = Replace(dong, "  ", " ")
                    Loop
                    MangXau = Split(dong, " ")
                    Baseline(nBaselines - 1).DX = Val(MangXau(3))
                    Baseline(nBaselines - 1).DY = Val(MangXau(4))
                    Baseline(nBaselines - 1).DZ = Val(MangXau(5))
                    Baseline(nBaselines - 1).RATIO = Val(MangXau(1))
                    Baseline(nBaselines - 1).RMS = Val(MangXau(2))
                End If

                ' fS and the three components are stored divided by 1000. The following line has
                ' its colons replaced by spaces, and fields 3 to 5 give the three point names D1
                ' to D3.
                If InStr(1, MangXau(2), "Ppm", CompareMethod.Text) > 0 Then
                    ntgiac = ntgiac + 1
                    ReDim Preserve tgiac(UBound(tgiac) + 1)
                    tgiac(ntgiac - 1).dX = Val(MangXau(3)) / 1000
                    tgiac(ntgiac - 1).dY = Val(MangXau(4)) / 1000
                    tgiac(ntgiac - 1).dZ = Val(MangXau(5)) / 1000
                    tgiac(ntgiac - 1).fS = Val(MangXau(6)) / 1000
                    tgiac(ntgiac - 1).SumS3D = Val(MangXau(1))

                    dong = Trim(LineInput(1))
                    dong = Replace(dong, ":", " ")
                    MangXau = Split(dong, " ")
                    tgiac(ntgiac - 1).D1 = MangXau(3)
                    tgiac(ntgiac - 1).D2 = MangXau(4)
                    tgiac(ntgiac - 1).D3 = MangXau(5)
                End If

                If dong = "Baselines and Its Correction" Then  'Read file txt
                    ' Exactly nBaselines lines are read after one skipped line, so this table must
                    ' come after every "Obs" entry. Each row is matched to its baseline by the key
                    ' dd & dc, searching from index i onward.
                    LineInput(1) : For i = 0 To nBaselines - 1
                        dong = LineInput(1)
                        Do While InStr(dong, "  ") <> 0
                            dong = Replace(dong, "  ", " ")
                        Loop
                        MangXau = Split(dong, " ")
                        k = InStr(1, MangXau(0), "--", CompareMethod.Text)
                        ' For a row starting "A001--B002", k is 5 and mm_i takes the four
                        ' characters after the double hyphen, "B002".
                        DD_i = Mid(dong, 1, 4)
                        mm_i = Mid(dong, k + 2, 4)

                        For j = i To nBaselines - 1
                            If (Baseline(j).dd & Baseline(j).dc) = (DD_i & mm_i) Then
                                Baseline(j).DXbs = Val(MangXau(1))
                                Baseline(j).DYbs = Val(MangXau(2))
                                Baseline(j).DZbs = Val(MangXau(3))
                                ' Fields 4 to 6 are divided by 1000 and stored as mDX to mDZ;
                                ' subtracting them from the adjusted components gives DX to DZ.
                                Baseline(j).DX = Baseline(j).DXbs - Val(MangXau(4)) / 1000
                                Baseline(j).DY = Baseline(j).DYbs - Val(MangXau(5)) / 1000
                                Baseline(j).DZ = Baseline(j).DZbs - Val(MangXau(6)) / 1000
                                Baseline(j).mDX = Val(MangXau(4)) / 1000
                                Baseline(j).mDY = Val(MangXau(5)) / 1000
                                Baseline(j).mDZ = Val(MangXau(6)) / 1000
                                ' S is the length of the adjusted vector, sqrt(DXbs² + DYbs² +
                                ' DZbs²).
                                Baseline(j).S = Math.Sqrt(Baseline(j).DXbs * Baseline(j).DXbs + _
                                            Baseline(j).DYbs * Baseline(j).DYbs + Baseline(j).DZbs * Baseline(j).DZbs)
                                ' The eighth field is used with its first two characters dropped,
                                ' so a field of "1/50000" gives mS = S / 50000.
                                Baseline(j).mS = Baseline(j).S / Val(Mid(MangXau(7), 3, Len(MangXau(7)) - 2))
                            End If
                        Next
                    Next i
                End If

                If dong = "Accuracy of Wgs84coordinate & Point after Adjustment" Then  'Read file txt
                    LineInput(1)
                    ' Rows are appended to diem until a row whose first field is "ID". That header
                    ' line stays in dong, so the test below can match it in the same pass.
                    Do
                        dong = Trim(LineInput(1))
                        dong = Replace(dong, "Fix", " ")
                        Do While InStr(dong, "  ") <> 0
                            dong = Replace(dong, "  ", " ")
                        Loop
                        MangXau = Split(dong, " ")
                        ' "Fix" is blanked out beforehand, so a fixed point's row splits the same
                        ' way as a free one.
                        If MangXau(0) <> "ID" Then
                            ndiem = ndiem + 1
                            ReDim Preserve diem(UBound(diem) + 1)
                            diem(ndiem - 1).Ten = MangXau(0)
                            diem(ndiem - 1).X3D = Val(MangXau(1))
                            diem(ndiem - 1).Y3D = Val(MangXau(2))
                            diem(ndiem - 1).Z3D = Val(MangXau(3))
                        Else
                            Exit Do
                        End If

                    Loop Until MangXau(1) = "Status" Or EOF(1)
                End If

                If dong = "ID Status B L H B Cor. L Cor. H Cor.(mm) Name" Then  'Read file txt
                    ' Fills B and L for the first ndiem points by position, so this table must
                    ' follow the WGS84 table and list the points in the same order. A row starting
                    ' "Current" ends it early.
                    For i = 0 To ndiem - 1
                        dong = Trim(LineInput(1))
                        dong = Replace(dong, "Fix", " ")
                        Do While InStr(dong, "  ") <> 0
                            dong = Replace(dong, "  ", " ")
                        Loop
                        MangXau = Split(dong, " ")
                        If MangXau(0) <> "Current" Then
                            diem(i).Ten = MangXau(0)
                            DD_i = gLeft(MangXau(1), Len(MangXau(1)) - 1)
                            ' The value is read as degrees.minutes-seconds. For 21.3015: B = 21, D
                            ' = 30, S = (30.15 − 30) × 100 = 15, which formats as 21° 30'
                            ' 15.00000".
                            L = Val(DD_i) : B = CInt(Fix(L)) : D = CInt(Fix((L - B) * 100))
                            S = ((L - B) * 100 - D) * 100
                            diem(i).B = Format(B, "00") & "° " & Format(D, "00") & "' " & Format(S, "00.00000") & """"
                            DD_i = gLeft(MangXau(2), Len(MangXau(2)) - 1)
                            L = Val(DD_i) : B = CInt(Fix(L)) : D = CInt(Fix((L - B) * 100))
                            S = ((L - B) * 100 - D) * 100
                            diem(i).L = Format(B, "00") & "° " & Format(D, "00") & "' " & Format(S, "00.00000") & """"
                            diem(i).H2D = Val(MangXau(3))
                        Else
                            Exit For
                        End If
                    Next
                End If

                If gLeft(dong, 3) = "B0:" Then
                    ' The central meridian lies between the marker beginning "L0=" and the next
                    ' "E". For text of "105.45", Zone becomes "105°45'".
                    i = InStr(1, dong, "L0=£º", CompareMethod.Text)
                    j = InStr(i + 1, dong, "E", CompareMethod.Text)
                    dong = Mid(dong, i + 5, j - i - 5)
                    i = InStr(1, dong, ".", CompareMethod.Text)
                    DD_i = Mid(dong, 1, i - 1) : mm_i = Mid(dong, i + 1, 2)
                    Zone = DD_i & "°" & mm_i & "'"
                End If

                If dong = "Conversion with Grid Allocation" Then
                    LineInput(1)
                    ' Each row adds one canh entry from fixed columns 1–4 and 7–10. The "Accuracy"
                    ' line that ends the loop stays in dong for the next test.
                    Do Until InStr(dong, "Accuracy") > 0 Or EOF(1)
                        dong = Trim(LineInput(1))
                        Do While InStr(dong, "  ") <> 0
                            dong = Replace(dong, "  ", " ")
                        Loop
                        MangXau = Split(dong, " ")
                        If MangXau(0) <> "Accuracy" Then
                            DD_i = Mid(dong, 1, 4)
                            mm_i = Mid(dong, 7, 4)
                            ncanh = ncanh + 1
                            ReDim Preserve canh(UBound(canh) + 1)
                            canh(ncanh - 1).dd = DD_i
                            canh(ncanh - 1).dc = mm_i

                        Else
                            Exit Do
                        End If
                    Loop
                End If

                If dong = "Accuracy of Coordinate & Point after Adjustment" Then  'Read file txt
                    LineInput(1)
                    ' Reads ndiem rows by position and overwrites Ten, so the rows must be in the
                    ' same order as the earlier point tables. For mx = 3 and my = 4, the stored
                    ' values are 0.003 and 0.004, and mp2D = 0.005.
                    For i = 0 To ndiem - 1
                        dong = Trim(LineInput(1))
                        Do While InStr(dong, "  ") <> 0
                            dong = Replace(dong, "  ", " ")
                        Loop
                        MangXau = Split(dong, " ")
                        diem(i).Ten = MangXau(0)
                        diem(i).X2D = Val(MangXau(1))
                        diem(i).Y2D = Val(MangXau(2))
                        diem(i).mx2D = Val(MangXau(3)) / 1000
                        diem(i).my2D = Val(MangXau(4)) / 1000
                        diem(i).mp2D = Math.Sqrt(diem(i).mx2D * diem(i).mx2D + diem(i).my2D * diem(i).my2D)
                    Next
                End If

                If dong = "Remaining Altitude Error After Calculation" Then  'Read file txt
                    LineInput(1)
                    ' Heights are matched by point name with a linear search; a row whose name
                    ' matches no point is skipped.
                    Do Until InStr(dong, "Altitude Calculation") > 0 Or EOF(1)
                        dong = Trim(LineInput(1))
                        Do While InStr(dong, "  ") <> 0
                            dong = Replace(dong, "  ", " ")
                        Loop
                        MangXau = Split(dong, " ")
                        If MangXau(0) <> "Altitude Calculation" Then
                            For i = 0 To ndiem - 1
                                If diem(i).Ten = MangXau(0) Then
                                    diem(i).h = Val(MangXau(1))
                                    Exit For
                                End If
                            Next
                        Else
                            Exit Do
                        End If
                    Loop
                End If
            End If

                ' This test sits outside the field-count check, so it runs on every line. h comes
                ' from field 1, and mh is field 3 divided by 1000, with each row matched to a
                ' point by name.
                If dong = "Altitude Calculation" Then  'Read file txt
                    LineInput(1)
                    Do Until InStr(dong, "coordinate X") > 0 Or EOF(1)
                        dong = Trim(LineInput(1))
                        Do While InStr(dong, "  ") <> 0
                            dong = Replace(dong, "  ", " ")
                        Loop
                        MangXau = Split(dong, " ")
                        If MangXau(1) <> "coordinate X" Then
                            For i = 0 To ndiem - 1
                                If diem(i).Ten = MangXau(0) Then
                                    diem(i).h = Val(MangXau(1))
                                    diem(i).mh = Val(MangXau(3)) / 1000
                                    Exit For
                                End If
                            Next
                        Else
                            Exit Do
                        End If
                    Loop
                End If
        Loop
        ' Both at least one "Obs" baseline and the WGS84 point table are required; otherwise the
        ' file is closed and the run stops.
        If nBaselines = 0 Or ndiem = 0 Then FileClose(1) : MsgBox("Tệp kết quả bình sai không có cạnh đo (Obs) hoặc bảng Accuracy of Wgs84coordinate & Point after Adjustment", MsgBoxStyle.Critical, "Thông báo") : Exit Sub

        'Sắp xếp điểm theo A,B,C...
        Dim td1 As Point
        ' Exchange sort by Ten, ascending by string comparison, so that the report lists points in
        ' name order; it runs in O(n²) time, which suits the small point count.
        For i = 0 To ndiem - 2
            For j = i + 1 To ndiem - 1
                If diem(i).Ten > diem(j).Ten Then
                    td1 = diem(i)
                    diem(i) = diem(j)
                    diem(j) = td1
                End If
            Next j
        Next i


        mo = 1
        ' The input file is closed before InKQBS and XemDoHinh, which run only after a successful
        ' parse.
        FileClose(1)
        InKQBS(txtPathReportGPSPro.Text)
        XemDoHinh()
    End Sub

    Private Sub btEndGPSPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEndGPSPro.Click
        Me.Close()
    End Sub

    '-----------------------------------------
    Private Sub frmBientapGPS_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim rk As RegistryKey
        ' The opened key is closed straight away. CreateSubKey below opens the per-form key, or
        ' creates it if it is absent.
        rk = Registry.CurrentUser.OpenSubKey("Software\App\", True)
        If Not rk Is Nothing Then rk.Close()
        rk = Registry.CurrentUser.CreateSubKey("Software\App\" & Me.Name)
        ' The key is named after the form, so each form keeps its own saved tab.
        rk.SetValue("TapIndex", TabControl1.SelectedIndex)
        rk.Close()

    End Sub

    Private Sub frmBientapGPS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rk As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\App\" & Me.Name, True)
        If Not rk Is Nothing Then
            ' Restores the tab saved at closing; with no saved key, the first tab is shown.
            TabControl1.SelectedIndex = CInt(rk.GetValue("TapIndex"))
            rk.Close()
        Else
            TabControl1.SelectedIndex = 0
        End If
    End Sub

    Private Sub Drive1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriCompass.SelectedIndexChanged
        ' Drive, folder and file list are chained: changing the drive moves the folder list, which
        ' moves the file list. The pattern always comes from the combo box.
        Dir1Compass.Path = DriCompass.Drive
    End Sub

    Private Sub Dir1_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dir1Compass.Change
        FileListBoxCompass.Path = Dir1Compass.Path
        FileListBoxCompass.Pattern = cboPatternCompass.Text
    End Sub

    Private Sub Dir1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dir1Compass.SelectedIndexChanged
        FileListBoxCompass.Pattern = cboPatternCompass.Text
    End Sub

    Private Sub cboPattern_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPatternCompass.SelectedIndexChanged
        FileListBoxCompass.Pattern = cboPatternCompass.Text
    End Sub

    Private Sub btAdjustmentCompass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdjustmentCompass.Click
        On Error Resume Next

        'Chọn tệp báo cáo bình sai
        With DlgCommonDialogOpen
            .Title = "Mở tệp kết quả bình sai phần mềm Compass"
            .Filter = "Tệp kết quả bình sai (*.htm)|*.htm|Tệp kết quả bình sai (*.html)|*.html|Tất cả tệp ( *.* )|*.*"
            ' Index 2 preselects the *.html filter.
            .FilterIndex = 2
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        'Lấy tệp báo cáo "*Error Ellipse*.html"
        If DlgCommonDialogOpen.FileName <> "" Then
            txtPathAdjustmentCompass.Text = DlgCommonDialogOpen.FileName
            File1.Path = Path.GetDirectoryName(DlgCommonDialogOpen.FileName) : File1.Pattern = "*.html"

            ' Each *.html file in the chosen folder is read whole, and the first one containing
            ' "Error Ellipse" (in any case) replaces the chosen path. Channel 2 is closed on both
            ' branches so the next file can reuse it.
            For i = 0 To File1.Items.Count - 1
                FileOpen(2, File1.Path & "\" & File1.Items(i).ToString, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                dong = InputString(2, CInt(LOF(2)))
                If InStr(dong, "Error Ellipse", CompareMethod.Text) > 0 Then
                    txtPathAdjustmentCompass.Text = File1.Path & "\" & File1.Items(i).ToString
                    FileClose(2)
                    Exit For
                Else
                    FileClose(2)
                End If
            Next

            'Lấy tệp *.isb
            DriCompass.Drive = gLeft(File1.Path, 3)
            FileListBoxCompass.Path = Path.GetDirectoryName(DlgCommonDialogOpen.FileName)
            FileListBoxCompass.Pattern = "*.isb"
            'Lấy đường dẫn báo cáo bình sai
            FileListBoxCompass.Path = Path.GetDirectoryName(File1.Path) & "\Res"
            Dir1Compass.Path = FileListBoxCompass.Path
            txtPathReportCompass.Text = Path.GetDirectoryName(DlgCommonDialogOpen.FileName)
        End If
    End Sub

End Class
