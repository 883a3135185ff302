' Reads an adjustment report saved as HTML, strips its markup into one line per table row, and
' fills shared arrays with per-point grid, geodetic and Cartesian coordinates and with adjusted
' baseline observations. It then reads every baseline processing report in FileListBoxTBC,
' collects each baseline's vector components, finds closed triangles among those baselines and
' sums their vectors into a misclosure. The state lives in diem, Baseline, canh and tgiac with
' their counts ndiem, nBaselines, ncanh and ntgiac, which are reset at the start of each run. The
' report sections must be parsed in order, because each step removes the text it has read from
' XauString before the next heading is searched.
Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole pipeline in one click: parse the adjustment report, read the baseline files,
    ''' search for triangles, sort points, then call InKQBSTBC with the report path and XemDoHinh.
    ''' </summary>
    Private Sub CmdBientapTBC_Click(sender As System.Object, e As System.EventArgs) Handles CmdBientapTBC.Click
        ' Any statement that fails, such as a short row, is skipped, and the fields involved keep
        ' their earlier values. A file that cannot be opened or has no geodetic table stops the run
        ' with a message.
        On Error Resume Next
        '---------------------------------------Gia tri mac dinh cua luoi toa do--------------------
        Dim a As Double, f As Double, b As Double
        Dim Central_meridian As Double
        Dim k0 As Double 'Ty le bien dang uon tai kinh tuyen goc
        ' These are the WGS84 ellipsoid values, and b is the semi-minor axis derived from them,
        ' about 6356752.314 m.
        a = 6378137.0 'Ban truc lon
        f = 0.00335281066474748 'Do det
        b = a * (1 - f)
        Dim d As Integer, Phut As Integer
        Dim IX1 As Long, IX2 As Long, IX3 As Long, Ix As Long
        Dim Vt0 As Long, Vt1 As Long, Vt2 As Long, Vt3 As Long
        Dim String2 As String
        ' The dotted defaults remain in Zone when the zone text holds no recognised degree or
        ' minute value.
        Dim String3 As String = " .....°"
        Dim String4 As String = " ....'"

        ' The counts and arrays are module state, so they are cleared here so that a second click
        ' never mixes with the first run's results.
        ncanh = 0
        ReDim canh(0 To 0)
        ntgiac = 0
        ReDim tgiac(0 To 0)

        '---------------------------------------------Doc va hien thi bao cao tu do----------------------------------------------
        k0 = 0.9999
        nBaselines = 0
        ReDim Baseline(0 To 0)
        ndiem = 0
        ReDim diem(0 To 0)
        Dim Bien_tam As Double
        Dim Bien_diem As Point, Kq As Boolean
        ' On Error Resume Next is in force, so a failed open shows up only through Err.Number, and
        ' the clear stops an earlier error from being mistaken for this one.
        Err.Clear()
        FileOpen(1, txtPathAdjustmentTBC.Text, OpenMode.Input)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        XauBuilder.Length = 0
        ' Lines are joined with no separator, so row boundaries come only from the </tr> tags
        ' turned into line breaks below.
        Do Until EOF(1)
            dong = LineInput(1)
            XauBuilder.Append(dong)
        Loop
        FileClose(1)
        XauString = XauBuilder.ToString '---------------------------------------------------

        ' The progress values are fixed milestones for each stage, not measured work.
        ProgressBar1.Visible = True
        ProgressBar1.Value = 20
        XauString = Catchuoigiua2tu(XauString, "<td", ">") 'Loai bo bien phien vo nghia
        XauString = Catchuoigiua2tu(XauString, "<tr", ">") 'Loai bo bien phien vo nghia
        XauString = Catchuoigiua2tu(XauString, "<a", ">") 'Loai bo bien phien vo nghia
        XauString = Catchuoigiua2tu(XauString, "<th", ">") 'Loai bo bien phien vo nghia
        ' Tags become spaces here, but all spaces are removed just below, so in effect the tags
        ' disappear, while "</td>" is kept as the cell separator.
        XauString = XauString.Replace("<tr>", " ")
        XauString = XauString.Replace("<TR>", " ")
        XauString = XauString.Replace("<TD>", " ")
        XauString = XauString.Replace("<td>", " ")
        XauString = XauString.Replace("<th>", " ")
        XauString = XauString.Replace("</th>", " ")
        XauString = XauString.Replace("<TH>", " ")
        XauString = XauString.Replace("</TH>", " ")
        XauString = XauString.Replace("</a>", "")
        XauString = XauString.Replace("Â", "")
        ProgressBar1.Value = 25
        ' Removing every space joins multi-word headings into the keys searched later, such as
        ' "AdjustedGridCoordinates". It also removes spaces from cell text, which is why Val can
        ' read cells like "12.345m" up to the unit.
        XauString = XauString.Replace(" ", "")
        ' Each table row now ends in vbNewLine, which is used below as the end of a row.
        XauString = XauString.Replace("</tr>", vbNewLine)
        XauString = XauString.Replace("</TR>", vbNewLine)
        XauString = XauString.Replace(vbTab, "")
        ' The 10 is the length of "Zone:</td>", so dong is the first cell after the Zone label.
        i = InStr(1, XauString, "Zone:</td>", CompareMethod.Text)
        j = InStr(i + 10, XauString, "</td>", CompareMethod.Text)
        dong = Mid(XauString, i + 10, j - i - 10)
        ' InStr turns the integer into text, so a zone cell such as "105°45'" matches at i = 105
        ' and String3 becomes "105". Only 102 to 108 are recognised.
        For i = 102 To 108
            If InStr(1, dong, i, CompareMethod.Text) > 0 Then
                String3 = Trim(i) : Exit For
            End If
        Next
        ' The checks run in order and a later match overwrites an earlier one, so a cell
        ' containing both "00" and "45" gives "45'".
        If InStr(dong, "00", CompareMethod.Text) > 0 Then String4 = "00'"
        If InStr(dong, "15", CompareMethod.Text) > 0 Then String4 = "15'"
        If InStr(dong, "30", CompareMethod.Text) > 0 Then String4 = "30'"
        If InStr(dong, "45", CompareMethod.Text) > 0 Then String4 = "45'"
        ' Example: "105" and "45'" give 105 + 45/60 = 105.75°, which is about 1.84569 rad after
        ' the conversion below.
        Central_meridian = Val(String3) + Val(String4) / 60.0
        Central_meridian = Central_meridian * Pi / 180.0 '-----------------------------------------
        Zone = String3 & "°" & String4
        ' InStr is 1-based and Remove is 0-based, so Remove(1, p) keeps the first character and
        ' drops everything up to and including the first letter of the heading. This means later
        ' searches find the next table, not this one. If the heading is missing, p is 0 and
        ' nothing is removed.
        XauString = XauString.Remove(1, InStr(1, XauString, "AdjustedGridCoordinates", CompareMethod.Text)) '''tim xau Vi tri cua diem
        ndiem = 0
        ReDim diem(0 To ndiem)
        ' j bounds the grid table: only "<a>" rows that begin before the geodetic heading belong
        ' to it.
        i = 0 : j = InStr(i + 1, XauString, "AdjustedGeodeticCoordinates", CompareMethod.Text)
        If j = 0 Then MsgBox("Tệp kết quả bình sai không có bảng Adjusted Geodetic Coordinates", MsgBoxStyle.Critical, "Thông báo") : ProgressBar1.Visible = False : Exit Sub
        ' Each table row begins with "<a>", and j marks the next heading. A row found past j is
        ' read and then dropped at the check below.
        Do Until i > j
            ' i + 3 skips the three characters of "<a>", and the row runs to the next line break,
            ' so String2 holds one row's cells.
            i = InStr(i + 1, XauString, "<a>", CompareMethod.Text)
            IX1 = InStr(i + 1, XauString, vbNewLine, CompareMethod.Text)
            String2 = Mid(XauString, i + 3, IX1 - i - 3) '-------------------------------Phan tach chuoi-------------------------
            ' The cells in order are the name, Y2D, my2D, X2D, mx2D, h and mh. Val reads each one
            ' up to its first non-numeric character.
            MangXau = Split(String2, "</td>")
            If i = 0 Or i > j Then Exit Do
            ' The array is kept one slot longer than the count, so index ndiem is always a spare.
            ndiem = ndiem + 1 : ReDim Preserve diem(0 To ndiem)
            diem(ndiem - 1).Ten = Trim(MangXau(0))
            diem(ndiem - 1).Y2D = Val(MangXau(1))
            diem(ndiem - 1).my2D = Val(MangXau(2))
            diem(ndiem - 1).X2D = Val(MangXau(3))
            diem(ndiem - 1).mx2D = Val(MangXau(4))
            ' Example: mx2D = 0.003 and my2D = 0.004 give mp2D = 0.005.
            diem(ndiem - 1).mp2D = Math.Sqrt(diem(ndiem - 1).mx2D * diem(ndiem - 1).mx2D + diem(ndiem - 1).my2D * diem(ndiem - 1).my2D)
            diem(ndiem - 1).h = Val(MangXau(5))
            diem(ndiem - 1).mh = Val(MangXau(6))
        Loop
        ' This cuts the text up to the geodetic heading, so the next search starts inside that
        ' table.
        XauString = XauString.Remove(1, j)
        ProgressBar1.Value = 30
        i = 0 : j = InStr(i + 1, XauString, "AdjustedECEFCoordinates", CompareMethod.Text)
        ' If the ECEF table is missing, the error-ellipse heading ends the geodetic table instead.
        If j = 0 Then j = InStr(i + 1, XauString, "ErrorEllipseComponents", CompareMethod.Text)
        ' ndiem restarts without a ReDim, so geodetic rows overwrite diem by position, not by
        ' name. The two tables are expected to list the same points in the same order.
        ndiem = 0
        Do Until i > j
            i = InStr(i + 1, XauString, "<a>", CompareMethod.Text)
            IX1 = InStr(i + 1, XauString, vbNewLine, CompareMethod.Text)
            String2 = Mid(XauString, i + 3, IX1 - i - 3) '-------------------------------Phan tach chuoi-------------------------
            MangXau = Split(String2, "</td>")
            If i = 0 Or i > j Then Exit Do
            ndiem = ndiem + 1
            diem(ndiem - 1).Ten = Trim(MangXau(0))
            ' B and L stay as text such as 21°01'30"N, with only the hemisphere letter removed,
            ' and they are converted to numbers in the loop below.
            diem(ndiem - 1).B = Trim(MangXau(1).Replace("N", ""))
            diem(ndiem - 1).L = Trim(MangXau(2).Replace("E", ""))
            diem(ndiem - 1).H2D = Val(MangXau(3))
        Loop
        XauString = XauString.Remove(1, j)
        ProgressBar1.Value = 35
        For i = 0 To ndiem - 1
            ' ° and ' become spaces and " is dropped. The spaces here are the only ones left, so a
            ' plain Split yields degrees, minutes and seconds.
            MangXau = Split(diem(i).B.Replace("°", " ").Replace("'", " ").Replace("""", ""))
            d = Val(MangXau(0))
            Phut = Val(MangXau(1))
            Bien_tam = Val(MangXau(2))
            ' Example: 21°01'30" gives 21 + 1/60 + 30/3600 = 21.025°, which is then converted to
            ' radians for BLHtoXYZ.
            mdTransfer.B = d + Phut / 60.0 + Bien_tam / 3600.0
            mdTransfer.B = mdTransfer.B * Pi / 180.0
            '----------------------------
            MangXau = Split(diem(i).L.Replace("°", " ").Replace("'", " ").Replace("""", ""))
            d = Val(MangXau(0))
            Phut = Val(MangXau(1))
            Bien_tam = Val(MangXau(2))
            mdTransfer.L = d + Phut / 60.0 + Bien_tam / 3600.0
            mdTransfer.L = mdTransfer.L * Pi / 180.0
            '--------------------------------------------------
            MangXau = Split(BLHtoXYZ(a, b, mdTransfer.B, mdTransfer.L, diem(i).H2D))
            diem(i).X3D = Val(MangXau(0))
            diem(i).Y3D = Val(MangXau(1))
            diem(i).Z3D = Val(MangXau(2))
            ' The second conversion overwrites X3D, Y3D and Z3D, so only the converted values are
            ' stored.
            MangXau = Split(XYZ_VN2000toXYZ_WGS84(diem(i).X3D, diem(i).Y3D, diem(i).Z3D, False))
            diem(i).X3D = Val(MangXau(0))
            diem(i).Y3D = Val(MangXau(1))
            diem(i).Z3D = Val(MangXau(2))
        Next i
        ' The same Remove pattern skips to the adjusted observation table, and CovarianceTerms
        ' marks where it ends.
        XauString = XauString.Remove(1, InStr(1, XauString, "AdjustedGPSObservations", CompareMethod.Text))
        ProgressBar1.Value = 40
        i = 0 : j = InStr(i + 1, XauString, "CovarianceTerms", CompareMethod.Text)
        nBaselines = 0
        ReDim Baseline(0 To nBaselines)
        Do Until i > j

            ' Unlike the point loops, the exit check comes right after the search, so no row past
            ' j is parsed.
            i = InStr(i + 1, XauString, "<a>", CompareMethod.Text)
            If i = 0 Or i > j Then Exit Do
            '--------------------Trich Chuoi tu Baseline Observation------------------------------------
            Ix = i + 3
            nBaselines = nBaselines + 1
            ReDim Preserve Baseline(0 To nBaselines)
            ' "--&gt;" is the HTML-escaped arrow between the from and to stations, which is why
            ' the +6 is used. "(PV" ends the to-station name.
            IX2 = InStr(Ix + 1, XauString, "--&gt;", CompareMethod.Text)
            ' dd is the text from just after "<a>" up to the escaped arrow, for example "G1" in
            ' "G1--&gt;G2(PV3)".
            Baseline(nBaselines - 1).dd = Mid(XauString, Ix, IX2 - Ix)
            IX3 = InStr(IX2 + 1, XauString, "(PV", CompareMethod.Text)
            Baseline(nBaselines - 1).dc = Mid(XauString, IX2 + 6, IX3 - IX2 - 6)
            '-----------------------------------1.
            Vt0 = InStr(IX3 + 1, XauString, "Az.", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "°", CompareMethod.Text)
            Vt2 = InStr(Vt1 + 1, XauString, "'", CompareMethod.Text)
            Vt3 = InStr(Vt2 + 1, XauString, """", CompareMethod.Text)
            String2 = Mid(XauString, Vt0 + 3, Vt1 - Vt0 - 3)
            String3 = Mid(XauString, Vt1 + 1, Vt2 - Vt1 - 1)
            String4 = Mid(XauString, Vt2 + 1, Vt3 - Vt2 - 1)
            Baseline(nBaselines - 1).Az = Val(String2) + Val(String3) / 60.0 + Val(String4) / 3600.0
            ' The ">" found is the end of the next "</td>", so each of the next two cells is read
            ' up to "sec": first into mAz, then into dAz.
            Vt0 = InStr(Vt3 + 1, XauString, ">", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "sec", CompareMethod.Text)
            Baseline(nBaselines - 1).mAz = Val(Mid(XauString, Vt0 + 1, Vt1 - Vt0 - 1))
            Vt0 = InStr(Vt1 + 1, XauString, ">", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "sec", CompareMethod.Text)
            Baseline(nBaselines - 1).dAz = Val(Mid(XauString, Vt0 + 1, Vt1 - Vt0 - 1))
            '---------------------------------------2.
            Vt0 = InStr(Vt1 + 1, XauString, "Ht.", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "m", CompareMethod.Text)
            Baseline(nBaselines - 1).Ht = Val(Mid(XauString, Vt0 + 3, Vt1 - Vt0 - 3))
            Vt0 = InStr(Vt1 + 1, XauString, ">", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "m", CompareMethod.Text)
            Baseline(nBaselines - 1).mHt = Val(Mid(XauString, Vt0 + 1, Vt1 - Vt0 - 1))
            Vt0 = InStr(Vt1 + 1, XauString, ">", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "m", CompareMethod.Text)
            Baseline(nBaselines - 1).dHt = Val(Mid(XauString, Vt0 + 1, Vt1 - Vt0 - 1))
            '------------------------------------3.
            Vt0 = InStr(Vt1 + 1, XauString, "Dist.", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "m", CompareMethod.Text)
            Baseline(nBaselines - 1).Di = Val(Mid(XauString, Vt0 + 5, Vt1 - Vt0 - 5))
            Vt0 = InStr(Vt1 + 1, XauString, ">", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "m", CompareMethod.Text)
            Baseline(nBaselines - 1).mDi = Val(Mid(XauString, Vt0 + 1, Vt1 - Vt0 - 1))
            Vt0 = InStr(Vt1 + 1, XauString, ">", CompareMethod.Text)
            Vt1 = InStr(Vt0 + 1, XauString, "m", CompareMethod.Text)
            Baseline(nBaselines - 1).dDi = Val(Mid(XauString, Vt0 + 1, Vt1 - Vt0 - 1))
        Loop
        ProgressBar1.Value = 45
        ncanh = 0
        ReDim canh(0 To ncanh)
        '------------------------------Doc file dac tung---------------------------
        For IX1 = 0 To FileListBoxTBC.Items.Count - 1
            FileOpen(3, FileListBoxTBC.Path & "\" & FileListBoxTBC.Items(IX1).ToString, OpenMode.Input) '------------------Doc du lieu vao bien FichierText( single String )-------
            dong = InputString(3, LOF(3))

            ' Only files containing "Baseline Observation" add a baseline, and any other file is
            ' just closed.
            If InStr(1, dong, "Baseline Observation", CompareMethod.Text) > 0 Then
                '--------------------------------------Tim xau--------------------------------
                dong = Catchuoikepgiua(dong, "<", ">")
                dong = dong.Replace(vbNewLine, "")
                dong = dong.Replace(vbNewLine, "")
                ' Runs of spaces are collapsed to one, which the fixed offsets below depend on.
                Do Until InStr(dong, "  ") = 0
                    dong = Replace(dong, "  ", " ")
                Loop
                Vt1 = InStr(1, dong, "From:", CompareMethod.Text)
                Vt2 = InStr(Vt1 + 1, dong, "Grid", CompareMethod.Text)
                If Vt1 > 0 And Vt2 > Vt1 Then
                    ncanh = ncanh + 1 : ReDim Preserve canh(0 To ncanh)
                    ' Substring is 0-based while InStr is 1-based. For "From: G1 Grid", Vt1 = 1
                    ' and Vt2 = 10, so Substring(6, 3) gives "G1 ", which Trim turns into "G1".
                    canh(ncanh - 1).dd = Trim(dong.Substring(Vt1 + 5, Vt2 - Vt1 - 6))
                    Vt1 = InStr(1, dong, "To:", CompareMethod.Text)
                    Vt2 = InStr(Vt1 + 1, dong, "Grid", CompareMethod.Text)
                    canh(ncanh - 1).dc = Trim(dong.Substring(Vt1 + 3, Vt2 - Vt1 - 4))
                    ' The offsets add one for the space after the label, so 7 is the 6 characters
                    ' of "m RMS:" plus 1.
                    Vt1 = InStr(1, dong, "m RMS:", CompareMethod.Text)
                    Vt2 = InStr(Vt1 + 1, dong, "m Ratio:", CompareMethod.Text)
                    ' In the one-line If, the colon ties both statements to Then. When there is no
                    ' Ratio label, the RMS ends at the PDOP label and RatioCheck is False.
                    If Vt2 = 0 Then Vt2 = InStr(Vt1 + 1, dong, "m Maximum PDOP:", CompareMethod.Text) : RatioCheck = False Else RatioCheck = True
                    canh(ncanh - 1).RMS = Val(Mid(dong, Vt1 + 7, Vt2 - Vt1 - 7))
                    Vt1 = Vt2
                    If RatioCheck Then
                        ' The offset 9 is "m Ratio:" plus a space, and the value ends at the next
                        ' space.
                        Vt2 = InStr(Vt1 + 11, dong, " ", CompareMethod.Text)
                        canh(ncanh - 1).RATIO = Val(Mid(dong, Vt1 + 9, Vt2 - Vt1 - 9))
                    Else
                        ' Without a Ratio label, RATIO receives the number after "m Maximum
                        ' PDOP:", which is 15 characters plus a space.
                        Vt2 = InStr(Vt1 + 18, dong, " ", CompareMethod.Text)
                        canh(ncanh - 1).RATIO = Val(Mid(dong, Vt1 + 16, Vt2 - Vt1 - 16))
                    End If
                    '---------------1.
                    Vt1 = InStr(1, dong, "DX", CompareMethod.Text)
                    Vt2 = InStr(Vt1 + 1, dong, "m", CompareMethod.Text)
                    canh(ncanh - 1).DX = Val(Mid(dong, Vt1 + 2, Vt2 - Vt1 - 2))
                    Vt1 = InStr(1, dong, "DY", CompareMethod.Text)
                    Vt2 = InStr(Vt1 + 1, dong, "m", CompareMethod.Text)
                    canh(ncanh - 1).DY = Val(Mid(dong, Vt1 + 2, Vt2 - Vt1 - 2))
                    Vt1 = InStr(1, dong, "DZ", CompareMethod.Text)
                    Vt2 = InStr(Vt1 + 1, dong, "m", CompareMethod.Text)
                    canh(ncanh - 1).DZ = Val(Mid(dong, Vt1 + 2, Vt2 - Vt1 - 2))
                    ' S is the vector length. Example: 3, 4 and 12 give 13.
                    canh(ncanh - 1).S = Math.Sqrt(canh(ncanh - 1).DX * canh(ncanh - 1).DX + canh(ncanh - 1).DY * canh(ncanh - 1).DY + canh(ncanh - 1).DZ * canh(ncanh - 1).DZ)
                    FileClose(3)
                End If
            End If
            FileClose(3)
        Next
        ProgressBar1.Value = 55
        ntgiac = 0
        ' For each pair of baselines that share a station, k is searched for a third baseline
        ' closing the loop. The signs follow each baseline's direction, so the sum is the loop
        ' misclosure.
        For i = 0 To ncanh - 1
            For j = 0 To ncanh - 1
                ' Case j starts where i ends. With i from A to B and j from B to C, a k from C to
                ' A is added (i + j + k), and a k from A to C is subtracted.
                If (canh(j).dd = canh(i).dc) Then ''Neu lai la diem cuoi cua canh truoc
                    For k = 0 To ncanh - 1 'Neu lai basline nay--------------------------------------------------
                        If (canh(k).dd = canh(j).dc And canh(k).dc = canh(i).dd) Then
                            Kq = False
                            ' A triangle counts as already stored when all three names occur,
                            ' case-insensitively, as whole names of an earlier triangle. A name
                            ' contained in a longer one, such as G1 in G12, does not count as
                            ' present.
                            For IX1 = 0 To ntgiac - 1
                                String3 = vbNullChar & tgiac(IX1).D1 & vbNullChar & tgiac(IX1).D2 & vbNullChar & tgiac(IX1).D3 & vbNullChar
                                If InStr(String3, vbNullChar & canh(i).dd & vbNullChar, CompareMethod.Text) > 0 Then
                                    If InStr(String3, vbNullChar & canh(i).dc & vbNullChar, CompareMethod.Text) > 0 Then
                                        If InStr(String3, vbNullChar & canh(j).dc & vbNullChar, CompareMethod.Text) > 0 Then Kq = True
                                    End If
                                End If
                            Next
                            If Kq = False Then '''Chua xet den tgiac nay
                                ntgiac = ntgiac + 1
                                ' UBound + 1 keeps tgiac one slot longer than ntgiac, matching the
                                ' other arrays.
                                ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = canh(i).dd
                                tgiac(ntgiac - 1).D2 = canh(i).dc
                                tgiac(ntgiac - 1).D3 = canh(j).dc
                                ' Example: i = (100, 0, 0), j = (0, 50, 0) and k = (-100, -50,
                                ' 0.02) give a misclosure of (0, 0, 0.02), so fS = 0.02. SumS3D is
                                ' the perimeter fS is compared with.
                                tgiac(ntgiac - 1).dX = canh(i).DX + canh(j).DX + canh(k).DX
                                tgiac(ntgiac - 1).dY = canh(i).DY + canh(j).DY + canh(k).DY
                                tgiac(ntgiac - 1).dZ = canh(i).DZ + canh(j).DZ + canh(k).DZ

                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                            End If
                        Else

                            ' Here k runs from A to C, so the loop A to B to C to A uses minus k.
                            If (canh(k).dc = canh(j).dc And canh(k).dd = canh(i).dd) Then
                                Kq = False
                                For IX1 = 0 To ntgiac - 1
                                    String3 = vbNullChar & tgiac(IX1).D1 & vbNullChar & tgiac(IX1).D2 & vbNullChar & tgiac(IX1).D3 & vbNullChar
                                    If InStr(String3, vbNullChar & canh(i).dd & vbNullChar, CompareMethod.Text) > 0 Then
                                        If InStr(String3, vbNullChar & canh(i).dc & vbNullChar, CompareMethod.Text) > 0 Then
                                            If InStr(String3, vbNullChar & canh(j).dc & vbNullChar, CompareMethod.Text) > 0 Then Kq = True
                                        End If
                                    End If
                                Next
                                If Kq = False Then '''Chua xet den tgiac nay
                                    ntgiac = ntgiac + 1
                                    ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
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
                        End If
                    Next
                Else
                    ' Case j ends where i ends, so j runs from C to B and the loop takes minus j.
                    If (canh(j).dc = canh(i).dc) Then ''Neu lai la diem dau cua canh truoc
                        For k = 0 To ncanh - 1 'Neu lai basline nay--------------------------------------------------
                            If (canh(k).dd = canh(j).dd And canh(k).dc = canh(i).dd) Then
                                Kq = False
                                For IX1 = 0 To ntgiac - 1
                                    String3 = vbNullChar & tgiac(IX1).D1 & vbNullChar & tgiac(IX1).D2 & vbNullChar & tgiac(IX1).D3 & vbNullChar
                                    If InStr(String3, vbNullChar & canh(i).dd & vbNullChar, CompareMethod.Text) > 0 Then
                                        If InStr(String3, vbNullChar & canh(i).dc & vbNullChar, CompareMethod.Text) > 0 Then
                                            If InStr(String3, vbNullChar & canh(j).dd & vbNullChar, CompareMethod.Text) > 0 Then Kq = True
                                        End If
                                    End If
                                Next
                                If Kq = False Then '''Chua xet den tgiac nay
                                    ntgiac = ntgiac + 1
                                    ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
                                    tgiac(ntgiac - 1).D1 = canh(i).dd
                                    tgiac(ntgiac - 1).D2 = canh(i).dc
                                    tgiac(ntgiac - 1).D3 = canh(j).dd
                                    ' With k from C to A, the loop is i - j + k.
                                    tgiac(ntgiac - 1).dX = canh(i).DX - canh(j).DX + canh(k).DX
                                    tgiac(ntgiac - 1).dY = canh(i).DY - canh(j).DY + canh(k).DY
                                    tgiac(ntgiac - 1).dZ = canh(i).DZ - canh(j).DZ + canh(k).DZ

                                    tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                    tgiac(ntgiac - 1).SumS3D = canh(i).S + canh(j).S + canh(k).S
                                End If
                            Else
                                ' With k from A to C, both j and k are reversed: i - j - k.
                                If (canh(k).dc = canh(j).dd And canh(k).dd = canh(i).dd) Then
                                    Kq = False
                                    For IX1 = 0 To ntgiac - 1
                                        String3 = vbNullChar & tgiac(IX1).D1 & vbNullChar & tgiac(IX1).D2 & vbNullChar & tgiac(IX1).D3 & vbNullChar
                                        If InStr(String3, vbNullChar & canh(i).dd & vbNullChar, CompareMethod.Text) > 0 Then
                                            If InStr(String3, vbNullChar & canh(i).dc & vbNullChar, CompareMethod.Text) > 0 Then
                                                If InStr(String3, vbNullChar & canh(j).dd & vbNullChar, CompareMethod.Text) > 0 Then Kq = True
                                            End If
                                        End If
                                    Next
                                    If Kq = False Then '''Chua xet den tgiac nay
                                        ntgiac = ntgiac + 1
                                        ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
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
                            End If
                        Next
                    End If
                End If

            Next
        Next
        ProgressBar1.Value = 70
        ' Exchange sort on names by character comparison, not numeric order, so "G10" sorts before
        ' "G2". Only diem is sorted, and this happens after the triangle search.
        For i = 0 To ndiem - 2
            For j = i + 1 To ndiem - 1
                If diem(i).Ten > diem(j).Ten Then
                    Bien_diem = diem(i)
                    diem(i) = diem(j)
                    diem(j) = Bien_diem
                End If
            Next
        Next
        '''Chay chuong trinh ghi bao cao
        mo = 1
        ' The arrays filled above are module state, not arguments, and only the report path is
        ' passed.
        InKQBSTBC(txtPathReportTBC.Text)
        ProgressBar1.Visible = False
        XemDoHinh()
    End Sub
End Class
