' Reads a GPS network adjustment report, saved as an HTML page whose path is in
' txtPath3DAdjustmentTTC, into the form's shared arrays for the report writer. The page is joined
' into one string in XauString and normalized, then scanned section by section with InStr and Mid;
' before each later section is read, the text up to its title is cut off the front of XauString.
' Measured lines must already be in canh, with their count in ncanhdo, before this runs: they are
' matched to the page's baselines to fill Baseline. After that, canh is reused for the distinct
' baselines, and the loop closures built from them go into tgiac. Adjusted baseline values then go
' back into Baseline and each adjusted point into diem, while Coloi and ProgressBar1 report
' failure and progress. Option Compare Text makes every InStr and = comparison here
' case-insensitive, so a search for "m" also stops at "M".
Option Compare Text

Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    Private Sub Read3DAdjustmentTTC()
        ' Any runtime error, such as a missing marker giving Mid a negative length, skips only
        ' that statement, and parsing goes on with whatever values are already set. A page without
        ' the baseline count or one of the adjusted tables stops the run with a message.
        On Error Resume Next
        ' ilan starts at 0 and is the search cursor carried from one row to the next; each row
        ' search begins just after it, so rows must appear in the page in the order they are read.
        Dim ilan, iE, iTen, iSolieu, k3 As Integer
        Dim daocanh As Boolean

        ' MaGoc and GocPhu are the defaults used to build Zone when the zone cell holds none of
        ' the meridian or minute values tested below.
        Dim MaGoc As String = " .....°"
        Dim GocPhu As String = " ....'"

        ' File number 1 is fixed and stays open until the end, so it must be free when this runs.
        ' A file that cannot be opened stops the run with a message, and Coloi tells the caller not
        ' to write the report.
        Err.Clear()
        FileOpen(1, txtPath3DAdjustmentTTC.Text, OpenMode.Input)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : ProgressBar1.Visible = False : Coloi = True : Exit Sub
        ' XauBuilder is shared, so emptying it keeps text from an earlier run out of this page.
        XauBuilder.Length = 0
        ' Lines are appended with no separator, so a tag split across two lines becomes
        ' contiguous; for example "</td>" ending one line and vbTab & "<td>" starting the next
        ' give one unbroken marker for the searches below.
        Do While Not EOF(1)
            mdString.dong = LineInput(1)
            XauBuilder.Append(mdString.dong)
        Loop
        XauString = XauBuilder.ToString()
        ' Each of the five section titles must appear somewhere in the page; the check is
        ' case-insensitive and tests only presence, not order.
        For Each marker As String In {"Number of GPS Baselines", "Adjusted Baselines in WGS84", "Adjusted Points in WGS84 (Cart. Coordinates and Std.Dev.)", "Adjusted Points in WGS84 (Geogr. Coordinates and Std.Dev.", "(Plane Coord. and Std.Dev.)"}
            If InStr(1, XauString, marker) = 0 Then MsgBox("Tệp kết quả bình sai không có mục " & marker, MsgBoxStyle.Critical, "Thông báo") : FileClose(1) : ProgressBar1.Visible = False : Coloi = True : Exit Sub
        Next
        ProgressBar1.Value = 40
        ' Both Catchuoigiua2tu calls take the tag opening and ">" as bounds, and the Replace calls
        ' after them look for bare "<td>" and "<a>" tags, so they rely on the text having that
        ' form.
        XauString = Catchuoigiua2tu(XauString, "<td", ">")

        ProgressBar1.Value = 45
        XauString = Catchuoigiua2tu(XauString, "<a", ">")
        ' These Replace calls put one space at known cell boundaries so the later markers "<td>
        ' <a>", "m </td><td>", "</td><td> N ", "</td><td> E " and "</a> </td><td>" find every row
        ' the same way; for example "12.345m</td><td>" becomes "12.345m </td><td>". String.Replace
        ' is case-sensitive, unlike the InStr calls.
        XauString = XauString.Replace("<td><a>", "<td> <a>")
        XauString = XauString.Replace("m</td><td>", "m </td><td>")

        XauString = XauString.Replace("</td><td>N", "</td><td> N")
        XauString = XauString.Replace("</td><td>E", "</td><td> E")
        XauString = XauString.Replace("</a></td><td>", "</a> </td><td>")

        ' TenCT becomes the text between the last ">" before the first ".ggs" and that ".ggs",
        ' keeping the dot: for "<b>Net1.ggs", the left part "<b>Net1." is reversed to ".1teN>b<",
        ' cut before its ">", and reversed back to "Net1.". With no ".ggs", TenCT keeps its
        ' earlier value.
        i = InStr(1, XauString, ".ggs")
        If i > 0 Then
            TenCT = StrReverse(Mid(XauString, 1, i))
            i = InStr(1, TenCT, ">")
            TenCT = StrReverse(Mid(TenCT, 1, i - 1))
        End If
        Dim str As String
        Dim strSolieu As String
        ' The offset 19 is the length of the marker, so str holds the zone cell's contents up to
        ' "</TD></TR>".
        i = InStr(1, XauString, "Zone</B></TD>  <TD>")
        j = InStr(i + 1, XauString, "</TD></TR>")
        str = Mid(XauString, i + 19, j - i - 19)
        ' The first number from 102 to 108 found anywhere in the cell becomes MaGoc as text; for a
        ' cell reading "105 30" that is "105".
        For i = 102 To 108
            If InStr(1, str, CStr(i)) > 0 Then
                MaGoc = Trim(i)
                Exit For
            End If
        Next
        ' The four tests run in order and a later match overrides an earlier one, so a cell
        ' holding both "15" and "45" gives "45'"; "105 30" yields Zone "105°30'".
        If InStr(str, "00") > 0 Then GocPhu = "00'"
        If InStr(str, "15") > 0 Then GocPhu = "15'"
        If InStr(str, "30") > 0 Then GocPhu = "30'"
        If InStr(str, "45") > 0 Then GocPhu = "45'"
        Zone = MaGoc & "°" & GocPhu

        '1. Su so canh do
        ProgressBar1.Value = 50
        ' Each offset, here 33, is the length of the label plus "</td>", the tab and "<td>", so
        ' Mid starts at the value and stops before "</td></tr>"; Val returns 0 for a missing or
        ' non-numeric value.
        i = InStr(1, XauString, "Number of GPS Baselines</td>" & vbTab & "<td>")
        j = InStr(i + 1, XauString, "</td></tr>")
        nBaselines = Val(Mid(XauString, i + 33, j - i - 33))
        ' ReDim gives indexes 0 to nBaselines, one more slot than the loops below use.
        ReDim Baseline(nBaselines)
        'Su diem KNCC
        i = InStr(1, XauString, "Number of Control Points in National System</td>" & vbTab & "<td>")
        j = InStr(i + 1, XauString, "</td></tr>")
        sdg = Val(Mid(XauString, i + 53, j - i - 53))
        'Su diem dieu chinh
        i = InStr(1, XauString, "Number of Adjusted Points</td>" & vbTab & "<td>")
        j = InStr(i + 1, XauString, "</td></tr>")
        ndiem = Val(Mid(XauString, i + 35, j - i - 35))
        'Sai so trung phuong
        i = InStr(1, XauString, "Standard Error of Unit Weight</td>" & vbTab & "<td>")
        j = InStr(i + 1, XauString, "</td></tr>")
        mo = Val(Mid(XauString, i + 39, j - i - 39))
        ' Each baseline row is read as a name between "<td> <a>" (8 characters) and "</a>", then
        ' cells from the next "</td><td>" (9 characters) up to the following "Double"; in MangXau,
        ' cells 0, 2 and 4 hold DX, DY and DZ.
        For i = 0 To nBaselines - 1
            '1. DD, DC canh do
            iE = InStr(ilan + 1, XauString, "<td> <a>")
            iTen = InStr(iE + 1, XauString, "</a>")
            'Baselinename
            str = Mid(XauString, iE + 8, iTen - iE - 8)
            iSolieu = InStr(iTen + 1, XauString, "</td><td>")
            ilan = InStr(iSolieu + 1, XauString, "Double")
            'Baseline solieu
            strSolieu = Mid(XauString, iSolieu + 9, ilan - iSolieu - 9)
            MangXau = Split(strSolieu, "</td><td>")
            ' A page baseline is paired with a measured line in canh whose name matches in either
            ' direction and whose three components agree exactly in magnitude, so a line stored
            ' reversed, with opposite signs, still matches. A baseline with no partner keeps
            ' Baseline(i)'s default values.
            For j = 0 To ncanhdo - 1
                'Kiem tra dao canh
                If canh(j).dd & "-" & canh(j).dc = str Then
                    If Math.Abs(canh(j).DX) = Math.Abs(Val(MangXau(0))) And Math.Abs(canh(j).DY) = Math.Abs(Val(MangXau(2))) And Math.Abs(canh(j).DZ) = Math.Abs(Val(MangXau(4))) Then
                        ' In the forward match, the endpoints keep canh's order, and S is the
                        ' vector length; for example, components 3, 4 and 12 give 13.
                        Baseline(i).dd = canh(j).dd
                        Baseline(i).dc = canh(j).dc
                        Baseline(i).DX = Val(MangXau(0))
                        Baseline(i).DY = Val(MangXau(2))
                        Baseline(i).DZ = Val(MangXau(4))
                        Baseline(i).S = Math.Sqrt(Baseline(i).DX * Baseline(i).DX + Baseline(i).DY * Baseline(i).DY + Baseline(i).DZ * Baseline(i).DZ)
                        '1.6. RMS, Ratio
                        Baseline(i).RMS = canh(j).RMS
                        Baseline(i).RATIO = canh(j).RATIO
                        ' The matched line is overwritten by the last one and ncanhdo shrinks, so
                        ' each measured line is used at most once and canh's order is not kept.
                        canh(j) = canh(ncanhdo - 1)
                        j = j - 1
                        ncanhdo = ncanhdo - 1
                        Exit For
                    End If
                End If
                If canh(j).dc & "-" & canh(j).dd = str Then
                    If Math.Abs(canh(j).DX) = Math.Abs(Val(MangXau(0))) And Math.Abs(canh(j).DY) = Math.Abs(Val(MangXau(2))) And Math.Abs(canh(j).DZ) = Math.Abs(Val(MangXau(4))) Then
                        ' In the reversed match, the endpoints are swapped so that dd-dc spells
                        ' the page's name, which the name lookup on the adjusted table relies on
                        ' later.
                        Baseline(i).dd = canh(j).dc
                        Baseline(i).dc = canh(j).dd
                        Baseline(i).DX = Val(MangXau(0))
                        Baseline(i).DY = Val(MangXau(2))
                        Baseline(i).DZ = Val(MangXau(4))
                        Baseline(i).S = Math.Sqrt(Baseline(i).DX * Baseline(i).DX + Baseline(i).DY * Baseline(i).DY + Baseline(i).DZ * Baseline(i).DZ)
                        '1.6. RMS, Ratio
                        Baseline(i).RMS = canh(j).RMS
                        Baseline(i).RATIO = canh(j).RATIO
                        canh(j) = canh(ncanhdo - 1)
                        j = j - 1
                        ncanhdo = ncanhdo - 1
                        Exit For
                    End If
                End If

            Next
        Next
        ProgressBar1.Value = 55
        '---Xep hang ngang: xep baseline theo thu tu DC, chi lay 1
        ncanh = nBaselines
        ' Only neighbouring entries with the same dd and dc are merged: A-B, A-B, B-C gives canh
        ' A-B, B-C with ncanh 2, while A-B, B-C, A-B keeps all three. canh is overwritten here, so
        ' the measured lines are gone after this point.
        canh(0) = Baseline(0)
        j = 1
        For i = 1 To nBaselines - 1
            If Baseline(i).dc = Baseline(i - 1).dc And Baseline(i).dd = Baseline(i - 1).dd Then
                ncanh -= 1
            Else
                canh(j) = Baseline(i)
                j += 1
            End If
        Next
        '--Tinh bo tam giac---
        ntgiac = 0
        ' Each triangle is built from edge i running P to Q, an edge j that touches Q, and an edge
        ' k that links R back to P in either direction. The signs in each branch turn all four
        ' layouts into the loop P to Q to R to P, so dX, dY and dZ are the closure misses, fS is
        ' their length, and SumS3D is the perimeter.
        For i = 0 To ncanh - 1
            For j = 0 To ncanh - 1
                If canh(j).dd = canh(i).dc Then
                    For k = 0 To ncanh - 1
                        ' For example, A-B with DX 100, B-C with DX 50 and C-A with DX -149.98
                        ' give a dX of 0.02.
                        If canh(k).dd = canh(j).dc And canh(k).dc = canh(i).dd Then    'DO13=DO12+DO23
                            daocanh = False
                            ' The same triangle is found again from its other edges. It is kept
                            ' only once: a triangle is skipped when a stored one already has all
                            ' three names as whole names.
                            For k3 = 0 To ntgiac - 1
                                str = "|" & tgiac(k3).D1 & "|" & tgiac(k3).D2 & "|" & tgiac(k3).D3 & "|"
                                If InStr(str, "|" & canh(i).dd & "|") > 0 Then
                                    If InStr(str, "|" & canh(i).dc & "|") > 0 Then
                                        If InStr(str, "|" & canh(j).dc & "|") > 0 Then
                                            daocanh = True
                                        End If
                                    End If
                                End If
                            Next k3
                            If daocanh = False Then
                                ntgiac += 1
                                ' tgiac must already be an allocated array for UBound to work. It
                                ' grows by one slot per new triangle from whatever size it had, so
                                ' its length can exceed ntgiac, which is the count to use.
                                ReDim Preserve tgiac(UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dc
                                tgiac(ntgiac - 1).dX = canh(i).DX + canh(j).DX + canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY + canh(j).DY + canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ + canh(j).DZ + canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S

                            End If
                        ElseIf canh(k).dc = canh(j).dc And canh(k).dd = canh(i).dd Then    'DO12=DO13+DO32
                            ' Here k runs P to R, so it is subtracted: PQ + QR - PR equals the
                            ' loop PQ + QR + RP.
                            daocanh = False
                            For k3 = 0 To ntgiac - 1
                                str = "|" & tgiac(k3).D1 & "|" & tgiac(k3).D2 & "|" & tgiac(k3).D3 & "|"
                                If InStr(str, "|" & canh(i).dd & "|") > 0 Then
                                    If InStr(str, "|" & canh(i).dc & "|") > 0 Then
                                        If InStr(str, "|" & canh(j).dc & "|") > 0 Then
                                            daocanh = True
                                        End If
                                    End If
                                End If
                            Next k3
                            If daocanh = False Then
                                ntgiac += 1
                                ReDim Preserve tgiac(UBound(tgiac) + 1)

                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dc
                                tgiac(ntgiac - 1).dX = canh(i).DX + canh(j).DX - canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY + canh(j).DY - canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ + canh(j).DZ - canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        End If
                    Next k
                ElseIf canh(j).dc = canh(i).dc Then
                    ' Here j runs R to Q, so it enters with a minus sign, and the third vertex D3
                    ' is j's start point.
                    For k = 0 To ncanh - 1
                        If canh(k).dd = canh(j).dd And canh(k).dc = canh(i).dd Then          'DO13=DO12-DO32
                            daocanh = False
                            For k3 = 0 To ntgiac - 1
                                str = "|" & tgiac(k3).D1 & "|" & tgiac(k3).D2 & "|" & tgiac(k3).D3 & "|"
                                If InStr(str, "|" & canh(i).dd & "|") > 0 Then
                                    If InStr(str, "|" & canh(i).dc & "|") > 0 Then
                                        If InStr(str, "|" & canh(j).dd & "|") > 0 Then
                                            daocanh = True
                                        End If
                                    End If
                                End If
                            Next k3
                            If daocanh = False Then
                                ntgiac += 1
                                ReDim Preserve tgiac(UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dd
                                tgiac(ntgiac - 1).dX = canh(i).DX - canh(j).DX + canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY - canh(j).DY + canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ - canh(j).DZ + canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        ElseIf canh(k).dc = canh(j).dd And canh(k).dd = canh(i).dd Then    'DO32=DO13-DO12
                            ' With j running R to Q and k running P to R, both are subtracted: PQ
                            ' - RQ - PR is again the loop.
                            daocanh = False
                            For k3 = 0 To ntgiac - 1
                                str = "|" & tgiac(k3).D1 & "|" & tgiac(k3).D2 & "|" & tgiac(k3).D3 & "|"
                                If InStr(str, "|" & canh(i).dd & "|") > 0 Then
                                    If InStr(str, "|" & canh(i).dc & "|") > 0 Then
                                        If InStr(str, "|" & canh(j).dd & "|") > 0 Then
                                            daocanh = True
                                        End If
                                    End If
                                End If
                            Next k3
                            If daocanh = False Then
                                ntgiac += 1
                                ReDim Preserve tgiac(UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dd
                                tgiac(ntgiac - 1).dX = canh(i).DX - canh(j).DX - canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY - canh(j).DY - canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ - canh(j).DZ - canh(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        End If
                    Next k
                End If

            Next j
        Next i
        '3. Quy tuong dieu chinh
        ProgressBar1.Value = 58
        ' String.Remove is zero-based: it keeps the first character and drops everything through
        ' the marker's second character, so the searches below start in this section from ilan =
        ' 0. The marker is there, as the page was checked for it after reading.
        XauString = XauString.Remove(1, InStr(1, XauString, "Adjusted Baselines in WGS84"))
        'Kieu V-D-V
        ilan = 0
        ' The adjusted table is read for ncanh rows, each running from the "<td> <a>" name to
        ' "</td>  </tr>", with cells DX, mDX, DY, mDY, DZ and mDZ.
        For i = 0 To ncanh - 1
            '3.1. Tinh toan cac gia tri DD, DC
            iE = InStr(ilan + 1, XauString, "<td> <a>")
            iTen = InStr(iE + 1, XauString, "</a>")
            'Baselinename
            str = Mid(XauString, iE + 8, iTen - iE - 8)
            iSolieu = InStr(ilan + 1, XauString, "</td><td>")
            ilan = InStr(iSolieu + 1, XauString, "</td>  </tr>")
            'Baseline solieu
            strSolieu = Mid(XauString, iSolieu + 9, ilan - iSolieu - 9)
            MangXau = Split(strSolieu, "</td><td>")
            ' Every Baseline entry from i onward whose dd-dc equals the row name takes the values,
            ' so repeated baselines all receive the same adjusted result; names are matched only
            ' in dd-dc order.
            For j = i To nBaselines - 1
                If Baseline(j).dd & "-" & Baseline(j).dc = str Then
                    '3.3.DXbs1, DYbs, DZbs
                    Baseline(j).DXbs = Val(MangXau(0))
                    ' Sigmas are divided by 1000 and mS is their root sum of squares, so 3, 4 and
                    ' 12 give 0.013. S below is replaced by the adjusted length, so the length
                    ' from the first pass is lost.
                    Baseline(j).mDX = Val(MangXau(1)) / 1000
                    Baseline(j).DYbs = Val(MangXau(2))
                    Baseline(j).mDY = Val(MangXau(3)) / 1000
                    Baseline(j).DZbs = Val(MangXau(4))
                    Baseline(j).mDZ = Val(MangXau(5)) / 1000

                    '3.4.S
                    Baseline(j).S = Math.Sqrt(Baseline(j).DXbs * Baseline(j).DXbs + Baseline(j).DYbs * Baseline(j).DYbs + Baseline(j).DZbs * Baseline(j).DZbs)
                    Baseline(j).mS = Math.Sqrt(Baseline(j).mDX * Baseline(j).mDX + Baseline(j).mDY * Baseline(j).mDY + Baseline(j).mDZ * Baseline(j).mDZ)

                End If
            Next j
        Next i
        '4. Diem dieu chinh
        '4.1. Kieu XYZ
        ProgressBar1.Value = 60
        XauString = XauString.Remove(1, InStr(1, XauString, "Adjusted Points in WGS84 (Cart. Coordinates and Std.Dev.)"))
        ilan = 0
        ' diem gets ndiem + 1 slots, and points are read in page order, one per row.
        ReDim diem(ndiem)
        For i = 0 To ndiem - 1
            '4.2.Ten
            iE = InStr(ilan + 1, XauString, "<td> <a>")
            iTen = InStr(iE + 1, XauString, "</a>")
            'Point name
            str = Mid(XauString, iE + 8, iTen - iE - 8)
            diem(i).Ten = str
            '4.4.X3D, Y3D, Z3D
            iSolieu = InStr(iTen + 1, XauString, "</td><td>")

            ' The X value ends at the first "m" after the cell start, which is its unit; Y and Z
            ' each start after the "mm </td><td>" that closes the preceding sigma, which is 12
            ' characters long.
            ilan = InStr(iSolieu + 1, XauString, "m")
            'XYZ point solieu
            diem(i).X3D = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9))
            iSolieu = InStr(ilan + 1, XauString, "mm </td><td>")
            ilan = InStr(iSolieu + 12, XauString, "m")
            diem(i).Y3D = Val(Mid(XauString, iSolieu + 12, ilan - iSolieu - 12))
            iSolieu = InStr(ilan + 1, XauString, "mm </td><td>")
            ilan = InStr(iSolieu + 12, XauString, "m")
            diem(i).Z3D = Val(Mid(XauString, iSolieu + 12, ilan - iSolieu - 12))
        Next i
        '4.2. Kieu BLH
        ProgressBar1.Value = 65
        XauString = XauString.Remove(1, InStr(1, XauString, "Adjusted Points in WGS84 (Geogr. Coordinates and Std.Dev."))
        ilan = 0
        ' Latitude and longitude are kept as text, taken after "N " or "E " up to the next cell
        ' boundary and not converted to numbers; the height is the cell after longitude.
        For i = 0 To ndiem - 1
            '4.5.B2D, L2D, H2D
            iSolieu = InStr(ilan + 1, XauString, "</td><td> N ")
            ilan = InStr(iSolieu + 12, XauString, "</td><td>")
            'Latitude
            diem(i).B = Mid(XauString, iSolieu + 12, ilan - iSolieu - 12)
            iSolieu = InStr(ilan + 1, XauString, "</td><td> E ")
            ilan = InStr(iSolieu + 12, XauString, "</td><td>")
            'Longitude
            diem(i).L = Mid(XauString, iSolieu + 12, ilan - iSolieu - 12)
            'Ellipsoid Height
            iSolieu = InStr(ilan + 1, XauString, "</td><td>")
            ilan = InStr(iSolieu + 9, XauString, "</td><td>")
            diem(i).H2D = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9))

        Next i
        '4.3. Kieu Plane
        ProgressBar1.Value = 68
        XauString = XauString.Remove(1, InStr(1, XauString, "(Plane Coord. and Std.Dev.)"))
        ' izone is looked up once in the whole remaining text, so it chooses the same height
        ' layout for every row below.
        Dim izone As Long = InStr(1, XauString, "Elevation")
        ilan = 0
        For i = 0 To ndiem - 1
            '4.6.X2D, Y2D, mx2D, my2D
            iSolieu = InStr(ilan + 1, XauString, "</a> </td><td>")
            ' Northing starts after "</a> </td><td>" (14 characters) and ends at its "m" unit.
            ' Each sigma ends at "mm" and is divided by 1000, so "7 mm" gives 0.007. mp2D at the
            ' end of the row is the root sum of squares of the two plane sigmas, so 6 mm and 8 mm
            ' give 0.010.
            ilan = InStr(iSolieu + 14, XauString, "m")
            'Northing
            diem(i).X2D = Val(Mid(XauString, iSolieu + 14, ilan - iSolieu - 14))
            'mNorthing
            iSolieu = InStr(ilan + 1, XauString, "</td><td>")
            ilan = InStr(iSolieu + 9, XauString, "mm")
            ' Val reads the number with a dot as decimal point, whatever the current culture.
            diem(i).mx2D = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9)) / 1000
            'Easting
            iSolieu = InStr(ilan + 1, XauString, "</td><td>")
            ilan = InStr(iSolieu + 9, XauString, "m")
            diem(i).Y2D = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9))
            'mEasting
            iSolieu = InStr(ilan + 1, XauString, "</td><td>")
            ilan = InStr(iSolieu + 9, XauString, "mm")
            diem(i).my2D = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9)) / 1000

            '4.7.h, mh
            If izone > 0 Then
                'Plane co Elevation
                If radHeight.Checked Then
                    ' With radHeight checked, h is the cell right after the easting sigma, and mh
                    ' is read after "m </td><td>", which is 11 characters long.
                    iSolieu = InStr(ilan + 1, XauString, "</td><td>")
                    ilan = InStr(iSolieu + 9, XauString, "m")
                    'Elevation
                    diem(i).h = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9))
                    iSolieu = InStr(ilan + 1, XauString, "m </td><td>")
                    ilan = InStr(iSolieu + 11, XauString, "mm")
                    diem(i).mh = Val(Mid(XauString, iSolieu + 11, ilan - iSolieu - 11)) / 1000
                Else
                    ' Otherwise the search starts two characters on, past the "mm" just found, so
                    ' the first "m </td><td>" it finds ends the next cell and h comes from the
                    ' cell after that; the search for mh begins at ilan itself.
                    iSolieu = InStr(ilan + 2, XauString, "m </td><td>")
                    ilan = InStr(iSolieu + 11, XauString, "m")
                    'Elevation
                    diem(i).h = Val(Mid(XauString, iSolieu + 11, ilan - iSolieu - 11))
                    iSolieu = InStr(ilan, XauString, "m </td><td>")
                    ilan = InStr(iSolieu + 11, XauString, "mm")
                    diem(i).mh = Val(Mid(XauString, iSolieu + 11, ilan - iSolieu - 11)) / 1000
                End If

            Else
                'Plane ko co Elevation
                'Ellipsoid Height
                iSolieu = InStr(ilan + 1, XauString, "</td><td>")
                ilan = InStr(iSolieu + 9, XauString, "m")
                diem(i).h = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9))
                iSolieu = InStr(ilan + 1, XauString, "</td><td>")
                ilan = InStr(iSolieu + 9, XauString, "mm")
                diem(i).mh = Val(Mid(XauString, iSolieu + 9, ilan - iSolieu - 9)) / 1000
            End If
            '4.8.mp2D
            diem(i).mp2D = Math.Sqrt(diem(i).mx2D * diem(i).mx2D + diem(i).my2D * diem(i).my2D)
        Next i
        ProgressBar1.Value = 72

        ' The file stays open through all parsing and is closed here; the missing-section exit
        ' also closes it before leaving.
        FileClose(1)


    End Sub
End Class
