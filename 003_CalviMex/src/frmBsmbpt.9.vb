' Writes the adjustment report for a horizontal control network as an RTF document, line by line,
' through the Visual Basic file-number API. The one method reads shared results of the adjustment:
' the point list diem, azimuths pvi, angles goc, sides canh, corrections V, the R matrix with its
' ir offsets and the unit error mo. It writes them in a fixed order: input summary, known points,
' azimuths, adjusted coordinates with point errors, angles, distances, pair errors and an accuracy
' summary. On the way it fills Major, Minor and MajorAngle and the extremes max, min, max1 and
' max2, with their point indices, which the summary prints. DoHinhLuoi must run before the pair
' table, and tuongho before each pair row.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes the adjustment report as RTF through file number 5. Because of On Error Resume Next,
    ''' a failing step is skipped and the remaining output is still written. Only a report that
    ''' cannot be opened (still open in Word) is shown and sets Coloi for the caller.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWordUNi()
        On Error Resume Next
        Dim mang As String
        Dim mang1 As String
        ' Three number formats come from text boxes. mang is used for coordinates and point
        ' errors, mang1 for seconds of arc and angular errors, and sss for distances, corrections
        ' and pair lengths. An empty or odd pattern changes every column that uses it.
        mang = txtXY.Text
        mang1 = txtse.Text
        Dim sss As String
        sss = txtS.Text
        Dim x As Integer
        ' The text is RTF even though the file name ends in .doc, so Word opens it as a formatted
        ' document. File number 5 must not be open elsewhere until the FileClose at the end. It is
        ' the file Command1_Click loads (Documents\CalviMex), as the English report writes it.
        Err.Clear()
        FileOpen(5, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSMBPT.doc", OpenMode.Output)
        ' The Err.Clear just before FileOpen makes this test reflect only the open. Without the
        ' early Exit Sub, Resume Next would let every later PrintLine fail silently against a file
        ' number that was never opened.
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Coloi = True : Exit Sub
        ' This writes the page size and margins in twips, plus a footer with a centred PAGE field.
        ' The footer group stays open here and is closed by the leading "\par }" of the next line.
        ' Each later "\par }{" likewise closes the current group and opens a new one, which keeps
        ' braces balanced up to the final "\par}}".
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " & "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 " & "{\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28                KẾT QUẢ BÌNH SAI LƯỚI MẶT BẰNG PHỤ THUỘC"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txttenluoi.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Số liệu khởi tính"))
        ' sdg, sdm, npvi, ngoc and ncanh are shared counts that must be set before this runs. They
        ' also bound every loop below: sdm new points, npvi azimuths, ngoc angles and ncanh sides.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm gốc" & vbTab & vbTab & vbTab & ": " & CStr(sdg)))
        PrintLine(5, UnicodeToRTF("\par   + Số điểm mới lập" & vbTab & vbTab & ": " & CStr(sdm)))
        PrintLine(5, UnicodeToRTF("\par   + Số phương vị gốc" & vbTab & vbTab & ": " & CStr(npvi)))
        PrintLine(5, UnicodeToRTF("\par   + Số góc đo" & vbTab & vbTab & vbTab & ": " & CStr(ngoc)))
        PrintLine(5, UnicodeToRTF("\par   + Số cạnh đo" & vbTab & vbTab & vbTab & ": " & CStr(ncanh)))
        ' The error lines for azimuths and angles are written only when such observations exist.
        ' The doubled quote inside the string writes a single " after the value as the seconds
        ' mark. The SYMBOL field draws a Symbol-font glyph beside m.
        If npvi <> 0 Then PrintLine(5, UnicodeToRTF("\par   + Sai số đo p.vị" & vbTab & vbTab & vbTab & ": m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & CStr(ma) & """"))
        If ngoc <> 0 Then PrintLine(5, UnicodeToRTF("\par   + Sai số đo góc" & vbTab & vbTab & vbTab & ": m{\field{\*\fldinst SYMBOL 98 \\f ""Symbol"" \\s 14}} = " & CStr(mb) & """"))
        ' Only these two exact strings in CboSSCanh produce a distance-error line. Any other text,
        ' including a changed spacing or case, leaves this line out of the report.
        If ncanh <> 0 And CboSSCanh.Text = "mD=+/-(a+b.ppm)" Then PrintLine(5, UnicodeToRTF("\par   + Sai số đo cạnh" & vbTab & vbTab & vbTab & ": mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}(" & CStr(msa) & "+" & CStr(msb) & ".ppm) mm"))
        ' The square-root form puts each coefficient under a superscript 2 by closing and
        ' reopening groups inside the field text. The brace pairs must stay matched.
        If ncanh <> 0 And CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" Then PrintLine(5, UnicodeToRTF("\par   + Sai số đo cạnh" & vbTab & vbTab & vbTab & ": mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}sqr(" & CStr(msa) & "}{\fs28\super\insrsid12857147 2}{\fs28+" & CStr(msb) & "}{\fs28\super\insrsid12857147 2}{\fs28.ppm) mm"))
        ' The projection height and name are written only when Check1 is exactly Checked and sides
        ' exist. The side table further down tests the check box differently, so an indeterminate
        ' state gives the wide side table without these two lines.
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then
            PrintLine(5, UnicodeToRTF("\par   + Độ cao mặt chiếu" & vbTab & vbTab & ": Ho=" & txtHo.Text & " (m)"))
            PrintLine(5, UnicodeToRTF("\par   + Phép chiếu" & vbTab & vbTab & vbTab & ": " & CboPhepchieu.Text))
        End If
        PrintLine(5, "\par")


        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ các điểm gốc"))
        PrintLine(5, "\par}")

        ' RTF tables are built from row definitions. \trowd starts a row, each \cellx gives a
        ' cell's right edge in twips, and the row's cell text follows. The header row is written
        ' with one definition; the second \trowd block then defines the data rows that follow.
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 STT \cell \qc\intbl Tên điểm\cell \qc\intbl X(m)\cell \qc\intbl Y(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")


        ' Known points sit after the new points in diem, at indices sdm to nd-1. The row number
        ' restarts at 1: with sdm = 5 and nd = 8, indices 5, 6 and 7 print as rows 1, 2 and 3.
        For i = sdm To nd - 1
            ' The first data row opens with no \row, and each later row begins by closing the one
            ' before it. The trailing "\intbl \row" after the loop closes the last row. The same
            ' pattern is used by every table below.
            If i = sdm Then
                Print(5, "\pard \qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\pard \intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format((i - sdm) + 1, "###"))
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & VB6.Format(diem(i).X, mang) & " \cell  " & "\qr\intbl " & VB6.Format(diem(i).Y, mang))
            PrintLine(5, " \cell }")
        Next i
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        ' The progress bar is moved at fixed points of the report, from 78 up to 92. These are not
        ' computed from how much output is left.
        ProgressBar1.Value = 78
        If npvi <> 0 Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng góc phương vị khởi tính"))
            PrintLine(5, "\par}")
            PrintLine(5, "\par \trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(5, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 S \cell Hướng \cell Góc phương vị \cell \pard \intbl \row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(5, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 T T \cell \ Đứng - Ngắm \cell ( °   '   "" )   \cell \pard \intbl \row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            For i = 0 To npvi - 1
                ' Radians are split into degrees, minutes and seconds. Fix truncates the degrees
                ' and minutes, and the seconds keep the remainder.
                deg = pvi(i).rad * 180 / Pi
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                ' The carry compares formatted text, so a value that only rounds up to 60 is
                ' caught. For example, deg = 30.99999 gives 30°, 59' and 59.964". With mang1
                ' showing one decimal, that reads 60.0, so the seconds become 0 and the minutes
                ' 60. The next line turns that into 31° 00' 00.0".
                If VB6.Format(se, mang1) = VB6.Format(60, mang1) Then se = 0 : mi = mi + 1
                If mi = 60 Then mi = 0 : de = de + 1
                If i = 0 Then
                    Print(5, "\pard \qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\pard \intbl \row \pard \qc\intbl {\f0\fs28 ")
                End If
                Print(5, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl ")
                ' pvi(i).id is the station and pvi(i).ic the target, both as indices into diem. A
                ' SYMBOL field is drawn between the two names.
                Print(5, diem(pvi(i).id).Ten & "{\insrsid397674 {\field{\*\fldinst SYMBOL 174 \\f ""Symbol"" \\s 10}{\fldrslt\f3\fs20}}}" & diem(pvi(i).ic).Ten & " \cell \pard \qr\intbl ")
                ' "#00" prints at least two digits for the degrees, and "00" pads the minutes, so
                ' 5° 3' prints as "05 03".
                PrintLine(5, VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, mang1) & " \cell }")

            Next i
            PrintLine(5, "\intbl \row\pard {\f0\fs28")
        End If

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ sau bình sai và sai số vị trí điểm"))
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 STT \cell \qc\intbl Tên điểm\cell \qc\intbl X(m)\cell \qc\intbl Y(m)\cell Mx(m)\cell My(m)\cell Mp(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        ' max and imax keep the weakest new point for summary item 2. The test uses strict <, so
        ' on a tie the first point is kept. If sdm is 0 or no value exceeds 0, imax keeps whatever
        ' it held before.
        max = 0
        For i = 0 To sdm - 1
            ' Three entries of R are read per new point: a = R(2i+ir(2i)), b = R(2i+1+ir(2i+1))
            ' and c = R(2i+ir(2i+1)). The table prints Mx = mo·√a and My = mo·√b, and the position
            ' error is mo·√(a+b).
            If max < mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) Then
                max = mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)))
                imax = i
            End If
            ' Major and Minor are mo·√((a+b ± √((a−b)²+4c²))/2). For a = 4, b = 1, c = 0 and mo =
            ' 1, this gives Major = √((5+3)/2) = 2 and Minor = √((5−3)/2) = 1, while the printed
            ' Mp is √5 ≈ 2.236. These three arrays are filled here but not written to the report
            ' by this method.
            Major(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) + Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / Math.Sqrt(2)
            Minor(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) - Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / Math.Sqrt(2)
            ' Atan2 keeps the quadrant of twice the angle. When the two variances are equal it
            ' returns plus or minus pi/2, or 0 if the covariance is also 0.
            MajorAngle(i) = Math.Atan2(2 * R(2 * i + ir(2 * i + 1)), R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1)))
            ' Atan2 returns values between -pi and pi, so adding 2*pi makes every stored angle
            ' non-negative.
            If MajorAngle(i) < 0 Then MajorAngle(i) += 6.28318530717958
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
            ' Rows here cover only the new points, indices 0 to sdm-1, so the row number matches
            ' i+1 directly.
            Print(5, diem(i).Ten & " \cell \qr\intbl " & VB6.Format(diem(i).X, mang) & " \cell \qr\intbl " & VB6.Format(diem(i).Y, mang))
            ' Each square root in this row uses the same a, b and a+b as the loop above, so Mp
            ' here equals the value tested for max.
            PrintLine(5, " \cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i))), mang) & "\cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + 1 + ir(2 * i + 1))), mang) & "\cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), mang) & " \cell}")
        Next i

        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        ProgressBar1.Value = 82
        ' The angle table is written only when angles exist. Otherwise no heading or empty table
        ' is emitted.
        If ngoc <> 0 Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng kết quả trị đo góc sau bình sai"))
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên đỉnh góc \cell \qc\intbl Góc đo \cell \qc\intbl SHC \cell \qc\intbl Góc sau BS\cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl Đỉnh trái\cell \qc\intbl Đỉnh giữa\cell \qc\intbl Đỉnh phải \cell \qc\intbl ( °   '   "" ) \cell \qc\intbl "" \cell \qc\intbl ( °   '   "" ) \cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9950")
            For i = 0 To ngoc - 1
                ' The measured angle is converted first, with its own carry. The adjusted angle is
                ' then taken from the unrounded degrees.
                deg = goc(i).rad * 180 / Pi
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                If VB6.Format(se, mang1) = VB6.Format(60, mang1) Then se = 0 : mi = mi + 1
                If mi = 60 Then mi = 0 : de = de + 1
                ' The first ngoc entries of V are angle corrections in seconds of arc, hence the
                ' division by 3600. For example, 45.5° with V = +3.6 gives 45.501°, which splits
                ' into 45° 30' 03.6".
                deg = deg + V(i) / 3600
                de1 = Fix(deg)
                mi1 = Fix((deg - de1) * 60)
                se1 = ((deg - de1) * 60 - mi1) * 60
                If VB6.Format(se1, mang1) = VB6.Format(60, mang1) Then se1 = 0 : mi1 = mi1 + 1
                If mi1 = 60 Then mi1 = 0 : de1 = de1 + 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
                ' goc(i).it, ig and ip index the left, middle and right vertices in diem, in the
                ' column order of the header.
                Print(5, diem(goc(i).it).Ten & "\cell \qc\intbl " & diem(goc(i).ig).Ten & "\cell \qc\intbl " & diem(goc(i).ip).Ten & " \cell \qr\intbl ")
                Print(5, VB6.Format(de, "#00") & " " & VB6.Format(mi, "#00") & " " & VB6.Format(se, mang1))
                ' Exactly one of these two lines runs for each angle. A negative correction
                ' carries its own minus sign from Format. Zero or a positive value is written
                ' through the "+" pattern, so a zero correction prints as "+0.0"-style text with
                ' mang1's decimals.
                If V(i) < 0 Then PrintLine(5, " \cell \qr\intbl " & VB6.Format(V(i), mang1) & " \cell \qr\intbl " & VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, mang1) & " \cell }")
                If V(i) >= 0 Then PrintLine(5, " \cell \qr\intbl " & VB6.Format(V(i), "+" & mang1) & " \cell \qr\intbl " & VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, mang1) & " \cell }")
            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ProgressBar1.Value = 85
        ' This wide table with the ds1 and ds2 columns is written whenever Check1 is not
        ' Unchecked. The narrow table below covers the Unchecked case, so at most one side table
        ' appears.
        If ncanh <> 0 And Check1.CheckState <> CheckState.Unchecked Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng kết quả trị đo cạnh sau bình sai"))
            PrintLine(5, "\par ")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\cellx6250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(5, "\clbrdrt\brdrs\cellx8400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9850")
            ' The heading is compared case-sensitively after Trim. Only exactly "GAUSS" labels the
            ' column Gauss; any other projection text is labelled UTM.
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl Cạnh đo\cell \qc\intbl Elip \cell \qc\intbl Gauss \cell \qc\intbl SHC \cell \qc\intbl Cạnh BS \cell \intbl \row }"))
            Else
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl Cạnh đo\cell \qc\intbl Elip \cell \qc\intbl UTM \cell \qc\intbl SHC \cell \qc\intbl Cạnh BS \cell \intbl \row }"))
            End If
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(5, "\clbrdrb\brdrs\cellx3850")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrb\brdrs\cellx6250")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(5, "\clbrdrb\brdrs\cellx8400")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9850")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9850")
            For i = 0 To ncanh - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else : Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, diem(canh(i).id).Ten & " \cell \qc\intbl " & diem(canh(i).ic).Ten & " \cell \qr\intbl ")
                ' The measured-distance column is s minus both ds values, while the adjusted
                ' column is s plus its correction, so the report treats s as already including
                ' those two reductions. With s = 1000.050, ds1 = 0.030 and ds2 = 0.015, the
                ' measured value prints as 1000.005.
                Print(5, VB6.Format(canh(i).s - ds1(i) - ds2(i), sss) & " \cell \qr\intbl ")
                Print(5, VB6.Format(ds1(i), sss) & " \cell \qr\intbl ")
                Print(5, VB6.Format(ds2(i), sss) & " \cell \qr\intbl ")
                ' Side corrections follow the angle corrections in V, so side i reads V(i + ngoc).
                ' The sign rule is the same as in the angle table.
                If V(i + ngoc) < 0 Then Print(5, VB6.Format(V(i + ngoc), sss) & " \cell \qr\intbl ")
                If V(i + ngoc) >= 0 Then Print(5, VB6.Format(V(i + ngoc), "+" & sss) & " \cell \qr\intbl ")
                PrintLine(5, VB6.Format(canh(i).s + V(i + ngoc), sss) & " \cell}")

            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        If ncanh <> 0 And Check1.CheckState = CheckState.Unchecked Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng kết quả trị đo cạnh sau bình sai"))
            PrintLine(5, "\par ")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\cellx6400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7850")
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl Cạnh đo\cell \qc\intbl SHC \cell \qc\intbl Cạnh BS \cell \intbl \row }"))
            Else
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl Cạnh đo\cell \qc\intbl SHC \cell \qc\intbl Cạnh BS \cell \intbl \row }"))
            End If
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(5, "\clbrdrb\brdrs\cellx3850")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrb\brdrs\cellx6400")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7850")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7850")
            For i = 0 To ncanh - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else : Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, diem(canh(i).id).Ten & " \cell \qc\intbl " & diem(canh(i).ic).Ten & " \cell \qr\intbl ")
                ' This table has no reduction columns, so s is printed as the measured length
                ' directly.
                Print(5, VB6.Format(canh(i).s, sss) & " \cell \qc\intbl ")
                If V(i + ngoc) < 0 Then Print(5, VB6.Format(V(i + ngoc), sss) & " \cell \qr\intbl ")
                If V(i + ngoc) >= 0 Then Print(5, VB6.Format(V(i + ngoc), "+" & sss) & " \cell \qr\intbl ")
                PrintLine(5, VB6.Format(canh(i).s + V(i + ngoc), sss) & " \cell}")

            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ProgressBar1.Value = 88
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng sai số tương hỗ"))
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Cạnh tương hỗ \cell \qc\intbl Chiều dài \cell \qc\intbl Phương vị \cell \qc\intbl ms/S \cell \qc\intbl m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}}  \cell \qc\intbl m(t.h) \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Điểm đầu  \cell \qc\intbl \ Điểm cuối \cell \qc\intbl (m) \cell \qc\intbl ( °   '   "" ) \cell \qc\intbl \cell \qc\intbl "" \cell \qc\intbl (m) \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9600")

        ' min starts far above any real ratio, so the first qualifying pair replaces it. max1 and
        ' max2 start at 0, so any positive error replaces them.
        min = 999999999999999.0#
        max1 = 0
        max2 = 0
        stb = 0
        ' dem counts the pair rows actually written. It drives the first-row rule below, because
        ' dohinh entries that are skipped would make i an unreliable marker.
        dem = 0
        ' The loop below reads dohinh from 1 to ndohinh, so this call must come before it.
        Call DoHinhLuoi()
        ProgressBar1.Value = 92
        For i = 1 To ndohinh
            ' Only entries whose ma is 0 are reported. If none qualify, no rows are written, and
            ' d1 to c3 keep their earlier values for the summary.
            If dohinh(i).ma = 0 Then
                ' s, fs, Fa and de/mi/se are all read straight after this call for the current
                ' pair. s is used as a squared length, since the table prints √s as the length.
                Call tuongho(dohinh(i).id, dohinh(i).ic)
                ' The same seconds-to-minutes carry as in the angle tables is applied to the
                ' azimuth parts left by tuongho.
                If VB6.Format(se, mang1) = VB6.Format(60, mang1) Then se = 0 : mi = mi + 1
                If mi = 60 Then mi = 0 : de = de + 1
                dem = dem + 1
                If dem = 1 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else : Print(5, "\intbl \row \pard \qc\intbl {\f0\fs28 ")
                End If
                Print(5, diem(dohinh(i).id).Ten & " \cell \qc\intbl " & diem(dohinh(i).ic).Ten & " \cell \qr\intbl " & VB6.Format(Math.Sqrt(s), sss))
                Print(5, " \cell \qr\intbl " & VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, mang1))
                ' The relative error is printed as 1/N rounded to hundreds. A ratio of 123456
                ' becomes 1234.56, Math.Round gives 1235, and "00" is appended to give 1/123500.
                ' Math.Round rounds an exact .5 to the even hundred.
                PrintLine(5, " \cell \qr\intbl 1/" & CStr(Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0)) & "00 \cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(Fa), mang1) & "\cell " & VB6.Format(mo * Math.Sqrt(fs + (Fa * s / ro / ro)), sss) & " \cell}")
                ' The smallest ratio marks the weakest relative length. Its two point indices go
                ' to d1 and c1 for summary item 3.
                If min > Math.Sqrt(s) / (mo * Math.Sqrt(fs)) Then
                    min = Math.Sqrt(s) / (mo * Math.Sqrt(fs))
                    d1 = dohinh(i).id
                    c1 = dohinh(i).ic
                End If
                ' The largest azimuth error, mo·√Fa, and its pair feed summary item 4.
                If max1 < mo * Math.Sqrt(Fa) Then
                    max1 = mo * Math.Sqrt(Fa)
                    d2 = dohinh(i).id
                    c2 = dohinh(i).ic
                End If
                ' The largest mutual position error and its pair, d3 and c3, feed summary item 5.
                If max2 < mo * Math.Sqrt(fs + (Fa * s / 42545170296.152466#)) Then
                    max2 = mo * Math.Sqrt(fs + (Fa * s / 42545170296.152466#))
                    d3 = dohinh(i).id
                    c3 = dohinh(i).ic
                End If
            End If
        Next i
        stb = stb / dem

        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Kết quả đánh giá độ chính xác"))
        PrintLine(5, "\par }{\f0\fs28 ")
        PrintLine(5, UnicodeToRTF("\par  1 . Sai số trung phương trọng số đơn vị. "))
        ' The unit error mo is always shown with three decimals, whatever the text-box formats
        ' say.
        PrintLine(5, "\par             mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }} " & VB6.Format(mo, "0.000"))
        PrintLine(5, UnicodeToRTF("\par  2 . Sai số vị trí điểm yếu nhất : (" & RTrim(diem(imax).Ten) & ")"))
        PrintLine(5, "\par             mp = " & VB6.Format(max, mang) & "(m).")
        PrintLine(5, UnicodeToRTF("\par  3 . Sai số trung phương tương đối chiều dài cạnh yếu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")"))
        ' The weakest ratio uses the same hundreds rounding as the table, so it matches the
        ' smallest 1/N printed above.
        PrintLine(5, "\par             mS/S = 1/ " & CStr(Math.Round(min / 100, 0)) & "00")
        PrintLine(5, UnicodeToRTF("\par  4 . Sai số trung phương phương vị cạnh yếu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")"))
        PrintLine(5, "\par             m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & VB6.Format(max1, mang1) & """")
        PrintLine(5, UnicodeToRTF("\par  5 . Sai số trung phương tương hỗ hai điểm yếu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")"))
        PrintLine(5, "\par             m(t.h) = " & VB6.Format(max2, sss) & "(m).")
        PrintLine(5, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a positive number. A one-digit day therefore gives
        ' length 2 and gets a "0" prefix, so day 7 prints as "07"; a two-digit day gives length 3
        ' and gets no prefix. The month is handled the same way.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Month(Today))) = 3 Then xau2 = ""
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & xau1 & DateAndTime.Day(Today) & " tháng " & xau2 & Month(Today) & " năm " & Year(Today)))
        PrintLine(5, UnicodeToRTF("\par        Người  thực  hiện   đo :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Người tính toán ghi sổ :................................."))
        ' The version text uses only the major and minor parts of the application's assembly
        ' version.
        PrintLine(5, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par     ----------------------ooo0ooo -------------------------")
        ' The first brace closes the last open text group and the second closes the outer rtf
        ' group opened at the top. Without it Word would see an unterminated document.
        PrintLine(5, "\par}}")

        ' Closing releases file number 5, so another report or Command1_Click can use that number
        ' and the file afterwards.
        FileClose(5)
    End Sub
End Class
