' Reads an adjustment report saved as HTML and fills the shared arrays Baseline/canh, tgiac and
' diem, plus TenCT and Zone. The whole file is joined into one string, XauString. Tags are reduced
' so that table rows become comma-separated lines. Each table is then located between a header
' text and the next end marker and walked row by row with InStr and Mid. Triangles are built by
' chaining baselines end to start, and each stores the vector sum around its loop. Point
' coordinates pass through a chain of conversion functions, and InKQBS and XemDoHinh are called
' last, once all shared data is filled.
Imports System.Text
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    Private Sub CmdBientapCompass_Click(sender As Object, e As EventArgs) Handles CmdBientapCompass.Click
        ' With On Error Resume Next, any statement that raises is skipped and the routine carries
        ' on, so a short row leaves values unset instead of stopping the run. A file that cannot be
        ' opened, or one without the L0 line or the 2D table, stops the run with a message.
        On Error Resume Next
        ' ad and bd are the WGS84 ellipsoid's semi-major and semi-minor axes in metres; the same
        ' pair goes to every coordinate conversion at the end.
        Dim ad, bd As Double
        ad = 6378137 : bd = 6356752.31424783
        Dim gt, sd As Double, d, c As Integer
        Dim m1, m2, m3, m4, m5, m6, m7, m8, m9, m10, m11 As Long
        Dim L0 As Double
        Dim k0 As Double = 0.9999
        ' All four shared arrays are reset before parsing, so a run that exits at one of the
        ' messages below leaves no data from an earlier file.
        ncanh = 0 : ReDim canh(0)
        ntgiac = 0 : ReDim tgiac(0)
        nBaselines = 0 : ReDim Baseline(0)
        ndiem = 0 : ReDim diem(0)
        Dim sd2 As Double
        Dim trung As Boolean
        Dim sgn As String
        Dim sDo As String = " .....°" : Dim sPhut As String = " ....'"
        ' Err is cleared just before the open, so the check below sees only the open's own error.
        Err.Clear()
        FileOpen(1, txtPathAdjustmentCompass.Text, OpenMode.Input)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        XauBuilder.Length = 0
        ' LineInput drops line breaks, so the lines are joined with nothing between them and a tag
        ' split across lines becomes whole again.
        Do Until EOF(1)
            dong = LineInput(1)
            XauBuilder.Append(dong)
        Loop
        FileClose(1)

        XauString = XauBuilder.ToString
        ProgressBar1.Value() = 40
        XauString = Catchuoigiua2tu(XauString, "<td", ">")
        XauString = Catchuoigiua2tu(XauString, "<tr", ">")
        ProgressBar1.Value() = 45
        XauString = Catchuoigiua2tu(XauString, "<FONT", ">")
        ' Each <TR> becomes a line break and each cell boundary becomes a comma, so a row reads as
        ' cell,cell,cell; the +10 offsets used later skip the 10 characters of <TD><FONT>.
        XauString = XauString.Replace("<TR>", vbCrLf)
        XauString = XauString.Replace("</FONT></TD><TD><FONT>", ",")

        '************Tìm Tên công trình và múi chiếu********************************************************************************'
        i = InStr(1, XauString, "<TITLE>", CompareMethod.Text)
        ' The project name runs from just past the 7-character <TITLE> tag up to the words
        ' Adjustment Report.
        j = InStr(1, XauString, "Adjustment Report", CompareMethod.Text)
        TenCT = Mid(XauString, i + 7, j - i - 7)
        i = InStr(1, XauString, "L0,=,", CompareMethod.Text)
        If i = 0 Then MsgBox("Tệp kết quả bình sai không có kinh tuyến trục L0", MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        j = InStr(i + 1, XauString, ",Central", CompareMethod.Text)
        dong = Mid(XauString, i + 5, j - i - 5)
        ' The text between "L0,=," and ",Central" is degrees and minutes split at a colon; for
        ' example "105:45" gives 105 + 45/60 = 105.75°, about 1.845686 rad, and Zone "105°45'".
        MangXau = Split(dong, ":")
        sDo = MangXau(0)
        sPhut = MangXau(1)
        L0 = Val(sDo) + Val(sPhut) / 60
        L0 = L0 * Pi / 180
        Zone = sDo & "°" & sPhut & "'"
        ProgressBar1.Value() = 50
        '-------------------------------------------------------------------------------------------------------------------------------'
        '************Tìm thông tin về BaseLine******************************************************************************************'
        nBaselines = 0 : ReDim Baseline(nBaselines)
        ' Baseline rows lie between "RMS/Relative error" and the next "Table of". Each baseline
        ' takes two rows: the first holds the station pair and observed values, the next the
        ' values subtracted from them.
        i = InStr(1, XauString, "RMS/Relative error", CompareMethod.Text)
        j = InStr(i + 1, XauString, "Table of", CompareMethod.Text)
        ' The loop ends when no further <TD><FONT> exists or the next one lies past the table's
        ' end j.
        Do While i <= j
            i = InStr(i + 1, XauString, "<TD><FONT>", CompareMethod.Text)
            If i = 0 Or i > j Then
                Exit Do
            End If
            m4 = i + 10
            nBaselines = nBaselines + 1 : ReDim Preserve Baseline(nBaselines)

            m5 = InStr(m4 + 1, XauString, "->", CompareMethod.Text)
            ' The from-station is the text up to "->". The to-station runs from past the
            ' 2-character arrow to the next comma, and anything from its first dot on is dropped,
            ' so "B12.1" is stored as "B12".
            Baseline(nBaselines - 1).dd = Mid(XauString, m4, m5 - m4)
            m2 = InStr(m5 + 1, XauString, ",", CompareMethod.Text)
            m7 = m2
            Baseline(nBaselines - 1).dc = Mid(XauString, m5 + 2, m2 - m5 - 2)
            m2 = InStr(1, Baseline(nBaselines - 1).dc, ".", CompareMethod.Text)
            If m2 > 0 Then
                Baseline(nBaselines - 1).dc = Mid(Baseline(nBaselines - 1).dc, 1, m2 - 1)
            End If
            '-----------------------------------------------------------------------------------------------------------------------------'
            m8 = InStr(m7 + 1, XauString, ",", CompareMethod.Text)
            ' The following cells are read in order: DX, DY, DZ, distance S and its error mS. Each
            ' value ends at the next comma, so the row needs a comma after mS too.
            Baseline(nBaselines - 1).DXbs = Val(Mid(XauString, m7 + 1, m8 - m7 - 1)) '*****
            m9 = InStr(m8 + 1, XauString, ",", CompareMethod.Text)
            Baseline(nBaselines - 1).DYbs = Val(Mid(XauString, m8 + 1, m9 - m8 - 1)) '*****
            m10 = InStr(m9 + 1, XauString, ",", CompareMethod.Text) 'Dz
            Baseline(nBaselines - 1).DZbs = Val(Mid(XauString, m9 + 1, m10 - m9 - 1)) '****
            m11 = InStr(m10 + 1, XauString, ",", CompareMethod.Text) 'S
            Baseline(nBaselines - 1).S = Val(Mid(XauString, m10 + 1, m11 - m10 - 1)) '*****
            m6 = InStr(m11 + 1, XauString, ",", CompareMethod.Text) 'mS
            Baseline(nBaselines - 1).mS = Val(Mid(XauString, m11 + 1, m6 - m11 - 1)) '*****
            ' i moves to the pair's second row, whose first three cells are subtracted from the
            ' observed components; for example DXbs 120.0400 minus 0.0150 gives DX 120.0250.
            ' Because i stays on this row, the next pass starts after it.
            i = InStr(i + 1, XauString, "<TD><FONT>", CompareMethod.Text)
            m8 = InStr(i + 1, XauString, ",", CompareMethod.Text)
            Baseline(nBaselines - 1).DX = Baseline(nBaselines - 1).DXbs - Val(Mid(XauString, i + 10, m8 - i - 10)) '*****
            m9 = InStr(m8 + 1, XauString, ",", CompareMethod.Text)
            Baseline(nBaselines - 1).DY = Baseline(nBaselines - 1).DYbs - Val(Mid(XauString, m8 + 1, m9 - m8 - 1)) '*****
            m10 = InStr(m9 + 1, XauString, ",", CompareMethod.Text)
            Baseline(nBaselines - 1).DZ = Baseline(nBaselines - 1).DZbs - Val(Mid(XauString, m9 + 1, m10 - m9 - 1)) '*****

            ' Every file in FileListBoxCompass is opened for every baseline. A file counts only
            ' when, after TachXau on its first Station: line, MangXau(1) and MangXau(2) equal this
            ' baseline's from- and to-station.
            For m7 = 0 To FileListBoxCompass.Items.Count - 1
                FileOpen(2, FileListBoxCompass.Path & "\" & FileListBoxCompass.Items(m7).ToString, OpenMode.Input)
                ' The whole file is read at once, and the Station: line runs to the first CR LF
                ' after it.
                dong = InputString(2, LOF(2)) : m1 = InStr(1, dong, "Station:", CompareMethod.Text) : m3 = InStr(m1 + 1, dong, vbCrLf, CompareMethod.Text)
                If m1 > 0 Then
                    sgn = Mid(dong, m1, m3 - m1) : TachXau(sgn)
                    If MangXau(1) = Baseline(nBaselines - 1).dd And MangXau(2) = Baseline(nBaselines - 1).dc Then
                        ' RATIO is the trimmed text between "Ratio =" and the next "*"; RMS is the
                        ' text after "RMS :" up to the line end. A later matching file overwrites
                        ' the values of an earlier one.
                        m1 = InStr(1, dong, "Ratio =", CompareMethod.Text)
                        m3 = InStr(m1 + 1, dong, "*", CompareMethod.Text)
                        Baseline(nBaselines - 1).RATIO = Val(Trim(Mid(dong, m1 + 7, m3 - m1 - 7)))
                        m1 = InStr(m3 + 1, dong, "RMS :", CompareMethod.Text)
                        m3 = InStr(m1 + 1, dong, vbCrLf, CompareMethod.Text)
                        Baseline(nBaselines - 1).RMS = Val(Mid(dong, m1 + 5, m3 - m1 - 5))
                    End If
                    ' File number 2 is closed on both branches so the next file in the list can
                    ' reuse it.
                    FileClose(2)
                Else
                    FileClose(2)
                End If
            Next
        Loop
        mo = 1
        ProgressBar1.Value() = 55

        '-------------------------------------------------------------------------------------------------------------------------------'
        ncanh = nBaselines : canh = Baseline
        '**********************************************************************************************************************'
        ntgiac = 0
        ' canh and Baseline now name the same array. For edge i, edge j must start or end where i
        ' ends, and edge k must join j's far point back to i's start in either direction. Each
        ' edge is added or subtracted by whether it is walked forward or backward around the loop,
        ' so dX, dY, dZ are the loop's vector sum, zero for an exact triangle, and fS is its
        ' length.
        For i = 0 To ncanh - 1
            For j = 0 To ncanh - 1
                If canh(j).dd = canh(i).dc Then
                    For k = 0 To ncanh - 1
                        ' k runs forward from j's end back to i's start, so all three edges are
                        ' added; for example DX values 100.010, -40.005 and -60.000 give dX 0.005.
                        If canh(k).dd = canh(j).dc And canh(k).dc = canh(i).dd Then
                            trung = False
                            ' A triangle counts as already found when all three point names match
                            ' whole names of a stored triangle, whatever their order, so
                            ' one triangle reached from another starting edge is stored once.
                            For m7 = 0 To ntgiac - 1
                                sDo = "," & tgiac(m7).D1 & "," & tgiac(m7).D2 & "," & tgiac(m7).D3 & ","
                                If InStr(sDo, "," & canh(i).dd & ",", CompareMethod.Text) > 0 Then
                                    If InStr(sDo, "," & canh(i).dc & ",", CompareMethod.Text) > 0 Then
                                        If InStr(sDo, "," & canh(j).dc & ",", CompareMethod.Text) > 0 Then
                                            trung = True
                                        End If
                                    End If
                                End If
                            Next
                            If trung = False Then
                                ' ReDim Preserve to UBound + 1 keeps one element more than ntgiac,
                                ' because tgiac started with one element; Baseline and diem
                                ' likewise keep one spare element past their counts.
                                ntgiac = ntgiac + 1 : ReDim Preserve tgiac(UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dc
                                tgiac(ntgiac - 1).dX = canh(i).DX + canh(j).DX + canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY + canh(j).DY + canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ + canh(j).DZ + canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX +
                                                            tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY +
                                                            tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                ' SumS3D adds the three lengths S unsigned, whatever direction
                                ' each edge is walked.
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        ElseIf canh(k).dc = canh(j).dc And canh(k).dd = canh(i).dd Then
                            ' Here k runs from i's start to j's end, so it is walked backward and
                            ' subtracted.
                            trung = False
                            For m7 = 0 To ntgiac - 1
                                sDo = "," & tgiac(m7).D1 & "," & tgiac(m7).D2 & "," & tgiac(m7).D3 & ","
                                If InStr(sDo, "," & canh(i).dd & ",", CompareMethod.Text) > 0 Then
                                    If InStr(sDo, "," & canh(i).dc & ",", CompareMethod.Text) > 0 Then
                                        If InStr(sDo, "," & canh(j).dc & ",", CompareMethod.Text) > 0 Then
                                            trung = True
                                        End If
                                    End If
                                End If
                            Next
                            If trung = False Then
                                ntgiac = ntgiac + 1 : ReDim Preserve tgiac(UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dc
                                tgiac(ntgiac - 1).dX = canh(i).DX + canh(j).DX - canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY + canh(j).DY - canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ + canh(j).DZ - canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX +
                                                            tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY +
                                                            tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        End If
                    Next k
                ElseIf canh(j).dc = canh(i).dc Then
                    ' This branch is reached only when j does not start at i's end. Edge j ends
                    ' where i ends, so j is walked backward, and the third point is j's start,
                    ' canh(j).dd, which the duplicate test and D3 use in place of canh(j).dc.
                    For k = 0 To ncanh - 1
                        If canh(k).dd = canh(j).dd And canh(k).dc = canh(i).dd Then
                            trung = False
                            For m7 = 0 To ntgiac - 1
                                sDo = "," & tgiac(m7).D1 & "," & tgiac(m7).D2 & "," & tgiac(m7).D3 & ","
                                If InStr(sDo, "," & canh(i).dd & ",", CompareMethod.Text) > 0 Then
                                    If InStr(sDo, "," & canh(i).dc & ",", CompareMethod.Text) > 0 Then
                                        If InStr(sDo, "," & canh(j).dd & ",", CompareMethod.Text) > 0 Then
                                            trung = True
                                        End If
                                    End If
                                End If
                            Next
                            If trung = False Then
                                ntgiac = ntgiac + 1 : ReDim Preserve tgiac(UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dd
                                ' The loop is i forward, j backward, then k forward from j's start
                                ' to i's start: i - j + k.
                                tgiac(ntgiac - 1).dX = canh(i).DX - canh(j).DX + canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY - canh(j).DY + canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ - canh(j).DZ + canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX +
                                                            tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY +
                                                            tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        ElseIf canh(k).dc = canh(j).dd And canh(k).dd = canh(i).dd Then
                            trung = False
                            For m7 = 0 To ntgiac - 1
                                sDo = "," & tgiac(m7).D1 & "," & tgiac(m7).D2 & "," & tgiac(m7).D3 & ","
                                If InStr(sDo, "," & canh(i).dd & ",", CompareMethod.Text) > 0 Then
                                    If InStr(sDo, "," & canh(i).dc & ",", CompareMethod.Text) > 0 Then
                                        If InStr(sDo, "," & canh(j).dd & ",", CompareMethod.Text) > 0 Then
                                            trung = True
                                        End If
                                    End If
                                End If
                            Next
                            If trung = False Then
                                ntgiac = ntgiac + 1 : ReDim Preserve tgiac(UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dd
                                ' k runs from i's start to j's start, so both j and k are walked
                                ' backward and subtracted.
                                tgiac(ntgiac - 1).dX = canh(i).DX - canh(j).DX - canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY - canh(j).DY - canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ - canh(j).DZ - canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX +
                                                            tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY +
                                                            tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        End If
                    Next k
                End If
            Next j
        Next i
        ProgressBar1.Value() = 60
        '*********************************************************************************************************************'
        ndiem = 0 : ReDim diem(ndiem)
        ' The 2D table runs from "2D Coordinate" to the next "Go to top", and each row is name, X,
        ' mx, Y, my, mp.
        i = InStr(1, XauString, "2D Coordinate", CompareMethod.Text)
        If i = 0 Then MsgBox("Tệp kết quả bình sai không có bảng Table of 2D Coordinate", MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        j = InStr(i + 1, XauString, "Go to top", CompareMethod.Text)
        Do While i <= j
            i = InStr(i + 1, XauString, "<TD><FONT>", CompareMethod.Text)
            m7 = InStr(i + 1, XauString, "</FONT></TD></TR>", CompareMethod.Text)
            sgn = Mid(XauString, i + 10, m7 - i - 10)
            MangXau = Split(sgn, ",")
            ' Only rows that start before j are stored; the row cut on the final pass is dropped.
            If i = 0 Or i > j Then
                Exit Do
            End If
            ndiem = ndiem + 1 : ReDim Preserve diem(ndiem)
            diem(ndiem - 1).Ten = MangXau(0)
            diem(ndiem - 1).X2D = Val(MangXau(1))
            diem(ndiem - 1).mx2D = Val(MangXau(2))
            diem(ndiem - 1).Y2D = Val(MangXau(3))
            diem(ndiem - 1).my2D = Val(MangXau(4))
            diem(ndiem - 1).mp2D = Val(MangXau(5))
        Loop
        ' Remove(1, j) deletes zero-based characters 1 through j, up to and including the start of
        ' this table's "Go to top", so the searches below see only text after the 2D table.
        XauString = XauString.Remove(1, j)
        '-------------------------------------------------------------------------------------------------------------------------------'
        i = InStr(1, XauString, "Height fitting Coor", CompareMethod.Text)
        j = InStr(i + 1, XauString, "Go to top", CompareMethod.Text)
        ' Heights are matched by row order, not by name: row k of the height table goes to
        ' diem(k), with h from the second cell and mh from the third. The loop stops after ndiem
        ' rows or at the table's end.
        For k = 0 To ndiem - 1
            i = InStr(i + 1, XauString, "<TD><FONT>", CompareMethod.Text)
            m7 = InStr(i + 1, XauString, "</FONT></TD></TR>", CompareMethod.Text)
            sgn = Mid(XauString, i + 10, m7 - i - 10)
            If i > j Then
                Exit For
            End If
            MangXau = Split(sgn, ",")
            diem(k).h = Val(MangXau(1))
            diem(k).mh = Val(MangXau(2))
        Next
        For i = 0 To ndiem - 1
            ' Each point goes from plane X2D, Y2D with L0 to B, L, then with height h to
            ' geocentric XYZ, through XYZ_VN2000toXYZ_WGS84, and finally to B, L, H. Each result
            ' is a space-separated string read back with Split and Val.
            MangXau = Split(XYtoBL(ad, bd, k0, diem(i).X2D, diem(i).Y2D, L0))
            B = Val(MangXau(0)) : L = Val(MangXau(1))
            MangXau = Split(BLHtoXYZ(ad, bd, B, L, diem(i).h))
            X = Val(MangXau(0)) : Y = Val(MangXau(1)) : Z = Val(MangXau(2))
            MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, False))
            X = Val(MangXau(0)) : Y = Val(MangXau(1)) : Z = Val(MangXau(2))
            diem(i).X3D = X : diem(i).Y3D = Y : diem(i).Z3D = Z
            MangXau = Split(XYZtoBLH(ad, bd, X, Y, Z))
            B = Val(MangXau(0)) : L = Val(MangXau(1)) : H = Val(MangXau(2))
            ' Radians become degrees, minutes and seconds by truncation: 21.0256789° gives d 21, c
            ' = Fix(1.540734) = 1 and sd = 0.540734 × 60 = 32.44404, shown with two-digit degrees
            ' and minutes and five-decimal seconds.
            gt = B * 180 / Pi
            d = Fix(gt) : c = Fix((gt - d) * 60)
            sd = ((gt - d) * 60 - c) * 60
            diem(i).B = Format(d, "00") & "° " & Format(c, "00") & "' " & Format(sd, "00.00000""")
            gt = L * 180 / Pi
            d = Fix(gt) : c = Fix((gt - d) * 60)
            sd = ((gt - d) * 60 - c) * 60
            diem(i).L = Format(d, "00") & "° " & Format(c, "00") & "' " & Format(sd, "00.00000""")
            ' H2D takes the H returned by XYZtoBLH, not the fitted height h.
            diem(i).H2D = H
        Next
        ProgressBar1.Value() = 70
        mo = 1
        ' InKQBS and XemDoHinh run only after TenCT, Zone, canh, tgiac and diem are all filled.
        InKQBS(txtPathReportCompass.Text)

        XemDoHinh()
    End Sub
End Class
