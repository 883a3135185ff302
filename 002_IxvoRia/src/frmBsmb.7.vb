Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form
#Region " Ghi ket qua ra tep rich text unicode "
    ''' <summary>
    ''' Builds the whole report through file number 5, section after section. The azimuth, angle and
    ''' distance sections are written only when their counts are not zero. The progress bar moves
    ''' from 78 to 92 as sections finish.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWordUNi()
        ' Any failing statement stops the writing, closes the file, shows the error message and
        ' sets Coloi, for example when the CalviMex folder is missing, the report is still open
        ' in Word or an index is bad.
        On Error GoTo Loi
        ' The three user formats: sf for coordinates and point errors, sfe for seconds of arc, and
        ' sfs for distances. For example, sf = "0.000" prints X as 1234.568.
        Dim sf, sfe, sfs As String
        sf = txtXY.Text
        sfe = txtse.Text
        sfs = txtS.Text
        ' Output mode creates the file or empties an existing one, so each run replaces the
        ' previous report.
        FileOpen(5, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBPT.doc", Microsoft.VisualBasic.OpenMode.Output)
        ' The page size is A4 in twips, with the margins in twips too. The footer centres a PAGE
        ' field between dashes. The groups opened here stay open until the "\par}}" written at the
        ' end.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        ' Lines that carry Vietnamese text go through UnicodeToRTF. Lines of plain RTF control
        ' words and ASCII are written as they are.
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28                KẾT QUẢ BÌNH SAI LƯỚI MẶT BẰNG PHỤ THUỘC"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txttenluoi.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Số liệu khởi tính"))
        ' The counts are printed as whole numbers via CInt. sdm is also used below as the split
        ' point in diem between new points and control points.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm gốc" & vbTab & vbTab & vbTab & ": " & CStr(CInt(sdg))))
        PrintLine(5, UnicodeToRTF("\par   + Số điểm mới lập" & vbTab & vbTab & ": " & CStr(CInt(sdm))))
        PrintLine(5, UnicodeToRTF("\par   + Số phương vị gốc" & vbTab & vbTab & ": " & CStr(CInt(npvi))))
        PrintLine(5, UnicodeToRTF("\par   + Số góc đo" & vbTab & vbTab & vbTab & ": " & CStr(CInt(ngoc))))
        PrintLine(5, UnicodeToRTF("\par   + Số cạnh đo" & vbTab & vbTab & vbTab & ": " & CStr(CInt(ncanh))))
        ' Each precision line appears only when that kind of measurement exists. The value is
        ' followed by a literal double quote as the seconds mark.
        If CInt(npvi) <> 0 Then
            PrintLine(5, UnicodeToRTF("\par   + Sai số đo p.vị" & vbTab & vbTab & vbTab & ": m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & CStr(ma) & """"))
        End If
        If CInt(ngoc) <> 0 Then
            PrintLine(5, UnicodeToRTF("\par   + Sai số đo góc" & vbTab & vbTab & vbTab & ": m{\field{\*\fldinst SYMBOL 98 \\f ""Symbol"" \\s 14}} = " & CStr(mb) & """"))
        End If
        ' The distance error model is picked by exact text match on CboSSCanh. Any other text
        ' prints no distance precision line.
        If CInt(ncanh) <> 0 And CboSSCanh.Text = "mD=+/-(a+b.ppm)" Then
            PrintLine(5, UnicodeToRTF("\par   + Sai số đo cạnh" & vbTab & vbTab & vbTab & ": mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt " & "}}(" & CStr(msa) & "+" & CStr(msb) & ".ppm) mm"))
        End If
        If CInt(ncanh) <> 0 And CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" Then
            ' This form writes a and b each followed by a superscript 2, inside sqr( ... .ppm).
            PrintLine(5, UnicodeToRTF("\par   + Sai số đo cạnh" & vbTab & vbTab & vbTab & ": mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt " & "}}sqr(" & CStr(msa) & "}{\fs28\super\insrsid12857147 2}{\fs28+" & CStr(msb) & "}{\fs28\super\insrsid12857147 2}{\fs28.ppm) mm"))
        End If
        ' The projection height and projection name are printed only when the box is Checked and
        ' distances exist. These are the same conditions under which the distance table shows
        ' reductions.
        If Check1.CheckState = CheckState.Checked And CInt(ncanh) <> 0 Then
            PrintLine(5, UnicodeToRTF("\par   + Độ cao mặt chiếu" & vbTab & vbTab & ": Ho=" & txtHo.Text & " (m)"))
            PrintLine(5, UnicodeToRTF("\par   + Phép chiếu" & vbTab & vbTab & vbTab & ": " & CboPhepchieu.Text))
        End If
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ các điểm gốc"))
        PrintLine(5, "\par}")
        ' Each table starts with a \trowd row whose \cellx values are the right edges of the cells
        ' in twips, followed by a header row. A second \trowd sets the borders for the data rows
        ' that follow. Those data rows reuse this last definition.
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
        ' Control points sit at indices sdm to nd-1 of diem and are numbered from 1 as i - sdm +
        ' 1. The \row that ends a data row is written at the start of the next row, so the first
        ' row skips it.
        For i = sdm To nd - 1
            If i = sdm Then Print(5, "\pard \qc\intbl {\f0\fs28 ") Else Print(5, "\pard \intbl \row \qc\intbl {\f0\fs28 ")
            Print(5, Format(i - sdm + 1, "###"))
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & Format(diem(i).X, sf) & " \cell  \qr\intbl " & Format(diem(i).Y, sf))
            PrintLine(5, " \cell }")
        Next
        ' Closes the last data row with its pending \row and leaves table mode with \pard.
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        ' Moves the progress bar after the control point table.
        ProgressBar1.Value = 78
        If CInt(npvi) <> 0 Then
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
            ' Splits each azimuth from radians into degrees, minutes and seconds by truncating
            ' with Fix. For example, 1.0 rad is 57.29578°, which gives de = 57, mi = 17 and se ≈
            ' 44.8.
            For i = 0 To npvi - 1
                deg = pvi(i).rad * 180# / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60#)
                se = ((deg - de) * 60# - mi) * 60#
                ' If the seconds would print as 60 in format sfe, they are set to 0 and carried
                ' into the minutes, and then into the degrees. For example, 30.99999999° gives 30
                ' 59 59.99996, which prints as 60.0 with "0.0", so the output becomes 31 00 0.0.
                If Val(Format(se, sfe)) >= 60 Then se = 0 : mi = mi + 1
                If mi >= 60 Then mi = 0 : de = de + 1
                If i = 0 Then Print(5, "\pard \qc\intbl {\f0\fs28 ") Else Print(5, "\pard \intbl \row \pard \qc\intbl {\f0\fs28 ")
                Print(5, Format(i + 1, "###"))
                ' Prints the station name and the target name with a Symbol-font character field
                ' between them.
                Print(5, " \cell \pard \qc\intbl " & diem(pvi(i).id).Ten & "{\insrsid397674 {\field{\*\fldinst SYMBOL 174 \\f ""Symbol"" \\s 10}{\fldrslt\f3\fs20}}}" & diem(pvi(i).ic).Ten & " \cell \pard \qr\intbl ")
                ' "#00" pads degrees to at least two digits and "00" pads minutes. Seconds use the
                ' user format sfe; a value that rounds to 60 is carried into the minutes above.
                PrintLine(5, Format(de, "#00") & " " & Format(mi, "00") & " " & Format(se, sfe) & " \cell }")
            Next
            ' Closes the last azimuth row.
            PrintLine(5, "\intbl \row\pard {\f0\fs28")

        End If
        ' New points occupy indices 0 to sdm-1 of diem, so only those rows are listed here.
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
        ' max and imax track the point with the largest position error Mp, which becomes the
        ' weakest point in the summary. If no point gives a value above 0, imax keeps its earlier
        ' value.
        max = 0#
        For i = 0 To sdm - 1
            ' Through the offsets in ir, R(2i+ir(2i)) and R(2i+1+ir(2i+1)) act as the X and Y
            ' cofactors of point i. R(2i+ir(2i+1)) acts as their shared term. Every error below is
            ' mo times the square root of these.
            If max < mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) Then
                max = mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)))
                imax = i
            End If
            ' Semi-axes of the error ellipse: mo·sqrt((Qxx+Qyy ± sqrt((Qxx−Qyy)²+4Qxy²))/2). For
            ' example, with Qxx=4, Qyy=1, Qxy=0 and mo=1, Major = sqrt(8)/sqrt(2) = 2 and Minor =
            ' sqrt(2)/sqrt(2) = 1.
            Major(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) + Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / Math.Sqrt(2)
            Minor(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) - Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / Math.Sqrt(2)
            ' This is atan2 of 2Qxy and Qxx-Qyy, twice the orientation angle in its own quadrant,
            ' between -π and π.
            MajorAngle(i) = Math.Atan2(2 * R(2 * i + ir(2 * i + 1)), R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1)))

            ' Adding 2π moves a negative atan2 result into the 0..2π range.
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * Math.PI
            ' Uses the same pattern as the earlier tables: the previous row is closed before each
            ' new row except the first.
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs28 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            Print(5, Format(i + 1, "###"))
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & Format(diem(i).X, sf) & " \cell \qr\intbl " & Format(diem(i).Y, sf))
            ' Mx = mo·sqrt(Qxx), My = mo·sqrt(Qyy) and Mp = mo·sqrt(Qxx+Qyy). With Qxx=4, Qyy=1
            ' and mo=1, the row shows 2, 1 and 2.236 (with sf "0.000").
            PrintLine(5, " \cell \qr\intbl " & Format(mo * Math.Sqrt(R(2 * i + ir(2 * i))), sf) & "\cell \qr\intbl " & Format(mo * Math.Sqrt(R(2 * i + 1 + ir(2 * i + 1))), sf) & "\cell \qr\intbl " & Format(mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), sf) & " \cell}")
        Next
        ' Closes the last coordinate row.
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        ' Moves the progress bar after the coordinate table.
        ProgressBar1.Value = 82
        If CInt(ngoc) <> 0 Then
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
            ' Each angle is converted to degrees, minutes and seconds twice: once as measured and
            ' once after its correction.
            For i = 0 To ngoc - 1
                deg = goc(i).rad * 180# / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60#)
                se = ((deg - de) * 60# - mi) * 60#
                If Val(Format(se, sfe)) >= 60 Then se = 0 : mi = mi + 1
                If mi >= 60 Then mi = 0 : de = de + 1
                ' V(i) holds the angle correction in seconds, so dividing by 3600 turns it into
                ' degrees. The same seconds carry applies to the adjusted value.
                deg = deg + V(i) / 3600
                de1 = Fix(deg)
                mi1 = Fix((deg - de1) * 60#)
                se1 = ((deg - de1) * 60# - mi1) * 60#
                If Val(Format(se1, sfe)) >= 60 Then se1 = 0 : mi1 = mi1 + 1
                If mi1 >= 60 Then mi1 = 0 : de1 = de1 + 1

                ' The previous angle row is closed before each new row except the first.
                If i = 0 Then Print(5, "\qc\intbl {\f0\fs28 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                Print(5, Format(i + 1, "###"))
                Print(5, " \cell \qc\intbl " & diem(goc(i).it).Ten & "\cell \qc\intbl " & diem(goc(i).ig).Ten & "\cell \qc\intbl " & diem(goc(i).ip).Ten & " \cell \qr\intbl " & Format(de, "#00") & " " & Format(mi, "#00") & " " & Format(se, sfe))
                ' A negative correction keeps its own minus sign. A correction of zero or more is
                ' printed with a leading "+", so 1.5 with "0.0" shows as +1.5.
                If V(i) < 0 Then PrintLine(5, " \cell \qr\intbl " & Format(V(i), sfe) & " \cell \qr\intbl " & Format(de1, "#00") & " " & Format(mi1, "00") & " " & Format(se1, sfe) & " \cell }")
                If V(i) >= 0 Then PrintLine(5, " \cell \qr\intbl " & Format(V(i), "+" & sfe) & " \cell \qr\intbl " & Format(de1, "#00") & " " & Format(mi1, "00") & " " & Format(se1, sfe) & " \cell }")
            Next
            ' Closes the last angle row.
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' Moves the progress bar after the angle section.
        ProgressBar1.Value = 85
        ' Any state other than Unchecked selects the wider table. It adds two reduction columns,
        ' ds1 and ds2, headed Elip and Gauss or UTM depending on the projection text.
        If CInt(ncanh) <> 0 And Check1.CheckState <> System.Windows.Forms.CheckState.Unchecked Then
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
            ' Distance corrections follow the angle corrections in V, so distance i uses V(i +
            ' ngoc).
            For i = 0 To ncanh - 1
                If i = 0 Then Print(5, "\qc\intbl {\f0\fs28 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                Print(5, Format(i + 1, "###"))
                ' The measured column removes both reductions from canh(i).s. For example, with s
                ' = 1000.000, ds1 = -0.015 and ds2 = 0.120, it shows 999.895.
                Print(5, " \cell \qc\intbl " & diem(canh(i).id).Ten & " \cell \qc\intbl " & diem(canh(i).ic).Ten & " \cell \qr\intbl " & Format(canh(i).s - ds1(i) - ds2(i), sfs))
                Print(5, " \cell \qr\intbl " & Format(ds1(i), sfs))
                Print(5, " \cell \qr\intbl " & Format(ds2(i), sfs))
                If V(i + ngoc) < 0 Then Print(5, " \cell \qr\intbl " & Format(V(i + ngoc), sfs))
                If V(i + ngoc) >= 0 Then Print(5, " \cell \qr\intbl " & Format(V(i + ngoc), "+" & sfs))
                ' The adjusted distance is the reduced value plus its correction, canh(i).s + V(i
                ' + ngoc).
                PrintLine(5, " \cell \qr\intbl " & Format(canh(i).s + V(i + ngoc), sfs) & " \cell}")
            Next
            ' Closes the last distance row.
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' Without reductions, the table has only the measured value, its correction and the
        ' adjusted value.
        If CInt(ncanh) <> 0 And Check1.CheckState = System.Windows.Forms.CheckState.Unchecked Then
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
                If i = 0 Then Print(5, "\qc\intbl {\f0\fs28 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                Print(5, Format(i + 1, "###"))
                ' With no reductions, canh(i).s is printed directly as the measured distance.
                Print(5, " \cell \qc\intbl " & diem(canh(i).id).Ten & " \cell \qc\intbl " & diem(canh(i).ic).Ten & " \cell \qr\intbl " & Format(canh(i).s, sfs) & " \cell \qc\intbl ")
                If V(i + ngoc) < 0 Then Print(5, Format(V(i + ngoc), sfs) & " \cell \qr\intbl ")
                If V(i + ngoc) >= 0 Then Print(5, Format(V(i + ngoc), "+" & sfs) & " \cell \qr\intbl ")
                PrintLine(5, Format(canh(i).s + V(i + ngoc), sfs) & " \cell}")
            Next
            ' Closes the last distance row of the table without reductions.
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' Moves the progress bar before the relative error section.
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
        ' min starts very large so the first ratio replaces it. max1 and max2 start at 0 so the
        ' first error replaces them. dem counts the rows printed.
        min = 999999999999999.0#
        max1 = 0#
        max2 = 0#
        stb = 0#
        dem = 0
        ' DoHinhLuoi fills dohinh from index 1 to ndohinh with the point pairs to report.
        Call DoHinhLuoi()
        ProgressBar1.Value = 92
        For i = 1 To ndohinh
            ' Only pairs whose ma is 0 are reported and counted.
            If dohinh(i).ma = 0 Then
                ' The lines after this call read s, de, mi, se, fs and Fa, so tuongho must leave
                ' the values for this pair in those shared variables. s acts as the squared
                ' length, since its square root is printed as the length.
                Call tuongho(dohinh(i).id, dohinh(i).ic)
                dem = dem + 1
                ' dem = 1 marks the first printed row. That row skips the \row that closes a
                ' previous one.
                If dem = 1 Then Print(5, "\qc\intbl {\f0\fs28 ") Else Print(5, "\intbl \row \pard \qc\intbl {\f0\fs28 ")
                Print(5, diem(dohinh(i).id).Ten & " \cell \qc\intbl " & diem(dohinh(i).ic).Ten & " \cell \qr\intbl " & Format(Math.Sqrt(s), sfs))
                Print(5, " \cell \qr\intbl " & Format(de, "#00") & " " & Format(mi, "00") & " " & Format(se, sfe))
                ' The relative error ratio S/(mo·sqrt(fs)) is rounded to hundreds and printed with
                ' "00" appended. For example, S = 1000 m with mo·sqrt(fs) = 0.005 gives 200000, so
                ' 2000 is printed as 1/200000.
                PrintLine(5, " \cell \qr\intbl 1/" & Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0) & "00 \cell \qr\intbl " & Format(mo * Math.Sqrt(Fa), sfe) & "\cell " & Format(mo * Math.Sqrt(fs + Fa * s / ro / ro), sfs) & " \cell}")
                ' The smallest ratio marks the pair with the weakest relative length accuracy. Its
                ' end points go to d1 and c1 for the summary.
                If min > Math.Sqrt(s) / (mo * Math.Sqrt(fs)) Then
                    min = Math.Sqrt(s) / (mo * Math.Sqrt(fs))
                    d1 = dohinh(i).id
                    c1 = dohinh(i).ic
                End If
                ' The largest azimuth error mo·sqrt(Fa) is kept with its pair in d2 and c2.
                If max1 < mo * Math.Sqrt(Fa) Then
                    max1 = mo * Math.Sqrt(Fa)
                    d2 = dohinh(i).id
                    c2 = dohinh(i).ic
                End If
                ' The mutual error adds the length variance fs to the azimuth variance Fa scaled
                ' by s/ro². The largest value is kept with its pair in d3 and c3.
                If max2 < mo * Math.Sqrt(fs + Fa * s / ro ^ 2) Then
                    max2 = mo * Math.Sqrt(fs + Fa * s / ro ^ 2)
                    d3 = dohinh(i).id
                    c3 = dohinh(i).ic
                End If
            End If
        Next
        stb = stb / dem

        ' Closes the last relative error row, then starts the accuracy summary.
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Kết quả đánh giá độ chính xác"))
        PrintLine(5, "\par }{\f0\fs28 ")
        PrintLine(5, UnicodeToRTF("\par  1 . Sai số trung phương trọng số đơn vị. "))
        ' mo is always printed with three decimals, whatever the user formats are.
        PrintLine(5, "\par             mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt " & "}} " & Format(mo, "0.000"))
        ' Names the point found with the largest Mp in the coordinate loop.
        PrintLine(5, UnicodeToRTF("\par  2 . Sai số vị trí điểm yếu nhất : (" & RTrim(diem(imax).Ten) & ")"))
        PrintLine(5, "\par             mp = " & Format(max, sf) & "(m).")
        'c) sai sè trung phuong tuong doi chieu dai canh yeu
        PrintLine(5, UnicodeToRTF("\par  3 . Sai số trung phương tương đối chiều dài cạnh yếu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")"))
        ' Uses the same rounding to hundreds as the table rows. For example, a min of 187654 gives
        ' 1/ 187700.
        PrintLine(5, "\par             mS/S = 1/ " & CStr(Math.Round(min / 100#, 0)) & "00")
        PrintLine(5, UnicodeToRTF("\par  4 . Sai số trung phương phương vị cạnh yếu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")"))
        ' The largest azimuth error is printed in seconds with the format sfe.
        PrintLine(5, "\par             m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & Format(max1, sfe) & """")
        PrintLine(5, UnicodeToRTF("\par  5 . Sai số trung phương tương hỗ hai điểm yếu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")"))
        ' The largest mutual error is printed in metres with the format sfs.
        PrintLine(5, "\par             m(t.h) = " & Format(max2, sfs) & "(m).")
        PrintLine(5, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a positive number, so a length of 2 means a single
        ' digit. Day 5 gives " 5", which sets xau1 to "0" and prints 05. The month is padded the
        ' same way.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Month(Today))) = 3 Then xau2 = ""
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & xau1 & CStr(DateAndTime.Day(Today)) & " tháng " & xau2 & CStr(Month(Today)) & " năm " & CStr(Year(Today))))
        PrintLine(5, UnicodeToRTF("\par        Người  thực  hiện   đo :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Người tính toán ghi sổ :................................."))
        ' The software version line uses only the major and minor parts of the application
        ' version.
        PrintLine(5, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par     ----------------------ooo0ooo -------------------------")

        ' Closes the last open groups, including the outer group opened on the first line.
        PrintLine(5, "\par}}")
        ' Exit Sub keeps a successful run from falling into the error handler below it.
        FileClose(5)
        Exit Sub
Loi:
        MsgBox(Err.Description)
        FileClose(5)
        Coloi = True


    End Sub
#End Region

End Class
