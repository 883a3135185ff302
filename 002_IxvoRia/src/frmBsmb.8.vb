' Writes the English constrained-network adjustment report as an RTF document. Every number comes
' from the form's arrays and counters rather than from parameters. Output goes to file number 5 in
' a fixed order: network specifications, the control point table, the optional control azimuth
' table, adjusted coordinates with their errors, angle and distance observations with residuals,
' the pair table built from DoHinhLuoi and tuongho, a summary of the extremes, and a signature
' footer. V holds the angle residuals first and the distance residuals after them, and diem holds
' new points at indices 0 to sdm-1 and control points from sdm to nd-1. ProgressBar1 is stepped
' from 78 to 92 along the way.
Imports System.Math
Imports System.Environment
Imports Microsoft.VisualBasic.FileIO

Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form
    '12-EN
    Private Sub GhiKetQuaRaTepWordEN()
        ' A failing statement stops the writing, closes file number 5, shows the error
        ' message and sets Coloi.
        On Error GoTo LoiGhiTep
        ' ss formats coordinates and point errors, s1 formats seconds of arc and the azimuth
        ' error, and s3 formats distances. Each is a Format pattern taken from a text box; for
        ' example "0.000" turns 12.3456 into "12.346".
        Dim ss, s1, s3 As String
        ss = txtXY.Text
        s1 = txtse.Text
        s3 = txtS.Text
        ' OpenMode.Output replaces any earlier report. The CalviMex folder under the user's
        ' Documents must already exist. The file is RTF despite the .doc name. File number 5 stays
        ' in use until the FileClose at the end.
        FileOpen(5, GetFolderPath(SpecialFolder.Personal) + "\CalviMex\KQBSMBPT.doc", OpenMode.Output)
        ' \paperw11907\paperh16840 sets an A4 page in twips, and the margins are also in twips
        ' (1134 twips is 20 mm). The footer centres a PAGE field between dashes, so every page is
        ' numbered. Text below uses \fs28, which is 14 pt because RTF font sizes are in half
        ' points.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28                CONSTRAINED NETWORK ADJUSTMENT REPORT"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Name of project :  " & txttenluoi.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Specifications network"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Number of control points      : " & sdg))
        PrintLine(5, UnicodeToRTF("\par   + Number of new points          : " & sdm))
        PrintLine(5, UnicodeToRTF("\par   + Number of azimuth             : " & npvi))
        PrintLine(5, UnicodeToRTF("\par   + Number of hozizontal angle    : " & ngoc))
        PrintLine(5, UnicodeToRTF("\par   + Number of hozizontal distance : " & ncanh))
        ' The azimuth and angle RMSE lines appear only when that observation type exists. The
        ' trailing """" writes a single double-quote character after the value as the seconds
        ' sign, and each SYMBOL field inserts a Symbol-font character by its code instead of a
        ' literal character.
        If npvi <> 0 Then
            PrintLine(5, UnicodeToRTF("\par   + RMSE of azimuth       : m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & ma & """"))
        End If
        If ngoc <> 0 Then
            PrintLine(5, UnicodeToRTF("\par   + RMSE of angle (network level): m{\field{\*\fldinst SYMBOL 98 \\f ""Symbol"" \\s 14}} = " & mb & """"))
        End If
        ' Which distance error line is written depends on the exact text of CboSSCanh, so any
        ' other text writes neither line. The second form wraps each term in a \super group so
        ' that both a and b print with a superscript 2.
        If ncanh <> 0 And CboSSCanh.Text = "mD=+/-(a+b.ppm)" Then
            PrintLine(5, UnicodeToRTF("\par   + RMSE of distance(mea.machine): mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}(" & msa & "+" & msb & ".ppm) mm"))
        End If

        If ncanh <> 0 And CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" Then
            PrintLine(5, UnicodeToRTF("\par   + RMSE of distance(mea.machine): mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}sqr(" & msa & "}{\fs28\super\insrsid12857147 2}{\fs28+" & msb & "}{\fs28\super\insrsid12857147 2}{\fs28.ppm) mm"))
        End If
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Control points list"))
        PrintLine(5, "\par}")
        ' Every table is built the same way. \trowd starts a row definition, each \cellxN gives a
        ' cell's right edge in twips from the left margin, and the \clbrdr controls pick which
        ' sides get single borders. A header row is written with its own layout, then a second
        ' layout is defined for the data rows written by the loop.
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Ord \cell \qc\intbl Point name\cell \qc\intbl N(m)\cell \qc\intbl E(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        ' Control points sit after the new points in diem, so the loop runs from sdm to nd-1 and
        ' renumbers them from 1. With sdm = 5 and nd = 8, indices 5, 6 and 7 print as 1, 2 and 3.
        For i = sdm To nd - 1
            ' Every row but the first begins by closing the previous row with \intbl \row, and the
            ' line after the loop closes the last one. Row N is therefore finished only when row
            ' N+1 or the table end is written. Every table below repeats this pattern.
            If i = sdm Then
                Print(5, "\pard \qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\pard \intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, Format(i - sdm + 1, "###"))
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & Format(diem(i).X, ss) & " \cell  \qr\intbl " & Format(diem(i).Y, ss))
            PrintLine(5, " \cell }")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        ' The progress bar moves by a fixed amount per section, not by rows written.
        ProgressBar1.Value = 78
        If npvi <> 0 Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Control azimuth list"))
            PrintLine(5, "\par}")
            PrintLine(5, "\par \trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(5, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 Obs \cell Orientation \cell The value of angle \cell \pard \intbl \row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(5, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 ID \cell \ Stand - Watching \cell o    '    """ & "   \cell \pard \intbl \row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            For i = 0 To npvi - 1
                ' Radians are split into degrees, minutes and seconds by truncation. For example,
                ' 1.0 rad gives 57.29578 degrees, so de = 57, mi = 17 and se is about 44.81.
                deg = pvi(i).rad * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                ' The carry tests the seconds as they will be printed, not the raw value. With s1
                ' = "0.0" and se = 59.97, Format gives "60.0", so se becomes 0 and mi goes up by
                ' one. A minute count of 60 then carries into the degrees the same way.
                If Val(Format(se, s1)) >= 60 Then se = 0 : mi = mi + 1
                If mi >= 60 Then mi = 0 : de = de + 1
                If i = 0 Then
                    Print(5, "\pard \qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\pard \intbl \row \pard \qc\intbl {\f0\fs28 ")
                End If
                Print(5, Format((i + 1), "###") & " \cell \pard \qc\intbl ")
                ' An azimuth row names the point diem(pvi(i).id) and the point diem(pvi(i).ic),
                ' with a Symbol-font field printed between them.
                Print(5, diem(pvi(i).id).Ten & "{\insrsid397674 {\field{\*\fldinst SYMBOL 174 \\f ""Symbol"" \\s 10}{\fldrslt\f3\fs20}}}" & diem(pvi(i).ic).Ten & " \cell \pard \qr\intbl ")
                ' Degrees use "#00" so they keep at least two digits, and minutes use "00"; 7
                ' degrees 5 minutes prints as "07 05".
                PrintLine(5, Format(de, "#00") & " " & Format(mi, "00") & " " & Format(se, s1) & " \cell }")
            Next
            PrintLine(5, "\intbl \row\pard {\f0\fs28")
        End If
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Adjusted coodinates"))
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Ord \cell \qc\intbl Point name\cell \qc\intbl N(m)\cell \qc\intbl E(m)\cell mN(m)\cell mE(m)\cell mP(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        ' max and imax track the new point with the largest position error mP. imax is not
        ' assigned in this routine when sdm is 0.
        max = 0
        For i = 0 To sdm - 1
            ' For new point i, unknowns 2i and 2i+1 are printed as N and E. Their diagonal terms
            ' are read at R(2i + ir(2i)) and R(2i+1 + ir(2i+1)), and the cross term at R(2i +
            ' ir(2i+1)), so R and ir must already be filled in this layout.
            If max < mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) Then
                max = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)))
                imax = i
            End If

            ' Major and Minor follow the error-ellipse semi-axis formula mo*sqrt((qN + qE ±
            ' sqrt((qN - qE)^2 + 4*qNE^2)) / 2); the division by Sqrt(2) outside the root equals
            ' the /2 inside it. With mo = 1, qN = 4, qE = 1 and qNE = 0, Major = 2 and Minor = 1.
            ' Both are stored in the form arrays and are not printed in this report.
            Major(i) = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) + Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Sqrt(2)
            Minor(i) = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) - Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Sqrt(2)
            ' MajorAngle is Atan2(2*qNE, qN - qE) as it stands; with the example above it is
            ' Atan2(0, 3) = 0.
            MajorAngle(i) = Atan2(2 * R(2 * i + ir(2 * i + 1)), R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1)))
            ' Atan2 returns a value in (-pi, pi], so after this shift the angle lies in [0, 2pi).
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * PI
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, Format((i + 1), "###") & " \cell \qc\intbl ")
            Print(5, diem(i).Ten & " \cell \qr\intbl " & Format(diem(i).X, ss) & " \cell \qr\intbl " & Format(diem(i).Y, ss))
            ' mN and mE are mo times the root of each diagonal term, and mP is mo times the root
            ' of their sum. With mo = 1, qN = 4 and qE = 1, the row shows 2, 1 and about 2.236.
            PrintLine(5, " \cell \qr\intbl " & Format(mo * Sqrt(R(2 * i + ir(2 * i))), ss) & "\cell \qr\intbl " & Format(mo * Sqrt(R(2 * i + 1 + ir(2 * i + 1))), ss) & "\cell \qr\intbl " & Format(mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), ss) & " \cell}")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        ProgressBar1.Value = 82
        If ngoc <> 0 Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Angle observations, residual and adjusted angles"))
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\cellx8200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs \cell \qc\intbl Angle notation \cell \qc\intbl Obs.Angle \cell \qc\intbl Residu \cell \qc\intbl Adj.Angle\cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 ID \cell \qc\intbl Left\cell \qc\intbl Center\cell \qc\intbl Right \cell \qc\intbl o     '     "" \cell \qc\intbl """ & " \cell \qc\intbl o    '     ""\cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9950")
            ' Angle i is named by points it, ig and ip, printed under Left, Center and Right. Its
            ' residual is V(i) because angles fill the first ngoc slots of V.
            For i = 0 To ngoc - 1
                deg = goc(i).rad * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                If Val(Format(se, s1)) >= 60 Then se = 0 : mi = mi + 1
                If mi >= 60 Then mi = 0 : de = de + 1
                ' V(i) is added as seconds of arc, so it is divided by 3600 before the adjusted
                ' angle is split the same way. For example, 45 00 10.0 with V = -2.5 becomes 45 00
                ' 07.5.
                deg = deg + V(i) / 3600
                de1 = Fix(deg)
                mi1 = Fix((deg - de1) * 60)
                se1 = ((deg - de1) * 60 - mi1) * 60
                If Val(Format(se1, s1)) >= 60 Then se1 = 0 : mi1 = mi1 + 1
                If mi1 >= 60 Then mi1 = 0 : de1 = de1 + 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, Format((i + 1), "###") & " \cell \qc\intbl ")
                Print(5, diem(goc(i).it).Ten & "\cell \qc\intbl " & diem(goc(i).ig).Ten & "\cell \qc\intbl " & diem(goc(i).ip).Ten & " \cell \qr\intbl ")
                Print(5, Format(de, "#00") & " " & Format(mi, "#00") & " " & Format(se, s1))
                ' Non-negative residuals get a literal + through the format pattern, so s1 = "0.0"
                ' and V = 1.24 print "+1.2". Negative values keep Format's own minus sign. The two
                ' tests are complementary, so exactly one line ends each row.
                If V(i) < 0 Then
                    PrintLine(5, " \cell \qr\intbl " & Format(V(i), s1) & " \cell \qr\intbl " & Format(de1, "#00") & " " & Format(mi1, "00") & " " & Format(se1, s1) & " \cell }")
                End If
                If V(i) >= 0 Then
                    PrintLine(5, " \cell \qr\intbl " & Format(V(i), String.Concat("+", s1)) & " \cell \qr\intbl " & Format(de1, "#00") & " " & Format(mi1, "00") & " " & Format(se1, s1) & " \cell }")
                End If
            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ProgressBar1.Value = 85
        ' Two versions of the distance table exist. When Check1 is not unchecked, the observed
        ' value is shown with the ds1 and ds2 columns; otherwise only the stored distance is
        ' shown. An indeterminate Check1 counts as checked here.
        If ncanh <> 0 And Check1.CheckState <> CheckState.Unchecked Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Distance observations, residual and adjusted dists"))
            PrintLine(5, "\par ")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\cellx6250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(5, "\clbrdrt\brdrs\cellx8400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9850")
            ' Only the header text of the projection column depends on CboPhepchieu, and Trim lets
            ' surrounding spaces still match GAUSS.
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs\cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist \cell \qc\intbl Elip \cell \qc\intbl Gauss \cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
            Else
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs\cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist \cell \qc\intbl Elip \cell \qc\intbl UTM \cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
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
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 ID\cell \qc\intbl From Point \cell \qc\intbl To Point \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9850")
            ' Distance residuals start right after the angle residuals, at V(i + ngoc); with ngoc
            ' = 12, distance 0 uses V(12).
            For i = 0 To ncanh - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, diem(canh(i).id).Ten & " \cell \qc\intbl " & diem(canh(i).ic).Ten & " \cell \qr\intbl ")
                ' Obs.Dist is canh(i).s minus both ds1 and ds2, while the adjusted value is
                ' canh(i).s + V. For example, s = 1000.050, ds1 = 0.020 and ds2 = -0.010 print
                ' Obs.Dist 1000.040.
                Print(5, Format(canh(i).s - ds1(i) - ds2(i), s3) & " \cell \qr\intbl ")
                Print(5, Format(ds1(i), s3) & " \cell \qr\intbl ")
                Print(5, Format(ds2(i), s3) & " \cell \qr\intbl ")
                If V(i + ngoc) < 0 Then Print(5, Format(V(i + ngoc), s3) & " \cell \qr\intbl ")
                If V(i + ngoc) >= 0 Then Print(5, Format(V(i + ngoc), String.Concat("+", s3)) & " \cell \qr\intbl ")
                PrintLine(5, Format(canh(i).s + V(i + ngoc), s3) & " \cell}")
            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' This condition is the complement of the one above, so exactly one distance table is
        ' written whenever ncanh is not zero.
        If ncanh <> 0 And Check1.CheckState = CheckState.Unchecked Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Distance observations, residual and adjusted dists"))
            PrintLine(5, "\par ")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\cellx6400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7850")
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs \cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist\cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
            Else
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs \cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist\cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
            End If
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(5, "\clbrdrb\brdrs\cellx3850")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrb\brdrs\cellx6400")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7850")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 ID\cell \qc\intbl From Point \cell \qc\intbl To Point \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}"))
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
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, diem(canh(i).id).Ten & " \cell \qc\intbl " & diem(canh(i).ic).Ten & " \cell \qr\intbl ")
                ' Here canh(i).s is printed unchanged as the observed distance, and the adjusted
                ' value is again canh(i).s + V(i + ngoc).
                Print(5, Format(canh(i).s, s3) & " \cell \qc\intbl ")
                If V(i + ngoc) < 0 Then Print(5, Format(V(i + ngoc), s3) & " \cell \qr\intbl ")
                If V(i + ngoc) >= 0 Then Print(5, Format(V(i + ngoc), String.Concat("+", s3)) & " \cell \qr\intbl ")
                PrintLine(5, Format(canh(i).s + V(i + ngoc), s3) & " \cell}")
            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ProgressBar1.Value = 88
        ' For each qualifying point pair, the table lists the distance, a degrees-minutes-seconds
        ' value, the ratio ms/S, an azimuth error and the m(m.t) error.
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Covariant terms"))
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Covariant terms \cell \qc\intbl Distance \cell \qc\intbl Azimuth \cell \qc\intbl ms/S \cell \qc\intbl m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}}  \cell \qc\intbl m(m.t) \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 From Point \cell \qc\intbl \ To Point \cell \qc\intbl (m) \cell \qc\intbl o   '    "" \cell \qc\intbl \cell \qc\intbl "" \cell \qc\intbl (m) \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9600")
        ' min starts at a large sentinel so the first ratio always replaces it, and max1 and max2
        ' start at 0. If no pair qualifies, the summary prints these start values, and d1 to c3
        ' are not assigned in this call.
        min = 999999999999999.0
        max1 = 0
        max2 = 0
        stb = 0
        dem = 0
        ' DoHinhLuoi runs just before the pair loop below, which reads ndohinh and the dohinh
        ' entries.
        DoHinhLuoi()
        ProgressBar1.Value = 92
        ' dohinh is walked from 1 to ndohinh, and only entries whose ma is 0 produce a row. dem
        ' counts those rows so that the first one can skip the row-closing prefix.
        For i = 1 To ndohinh
            If dohinh(i).ma = 0 Then
                ' tuongho receives the two point indices. The row then prints s, fs, Fa, de, mi
                ' and se as they stand after that call: the distance as Sqrt(s) and the error
                ' columns as mo times square roots.
                tuongho(dohinh(i).id, dohinh(i).ic)
                dem = dem + 1
                If dem = 1 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \pard \qc\intbl {\f0\fs28 ")
                End If
                Print(5, diem(dohinh(i).id).Ten & " \cell \qc\intbl " & diem(dohinh(i).ic).Ten & " \cell \qr\intbl " & Format(System.Math.Sqrt(s), s3))
                Print(5, " \cell \qr\intbl " & Format(de, "#00") & " " & Format(mi, "00") & " " & Format(se, s1))

                ' The ratio Sqrt(s)/(mo*Sqrt(fs)) is rounded to hundreds and written as 1/N00. A
                ' ratio of 45678 gives 456.78, which rounds to 457 and prints 1/45700. Math.Round
                ' sends a .5 to the even number, so 12250 prints 1/12200.
                PrintLine(5, " \cell \qr\intbl 1/" & Math.Round(System.Math.Sqrt(s) / (mo * System.Math.Sqrt(fs)) / 100, 0) & "00 \cell \qr\intbl " & Format(mo * Sqrt(Fa), s1) & "\cell " & Format((mo * Sqrt(fs + Fa * s / ro / ro)), s3) & " \cell}")

                ' min keeps the smallest ratio with its pair in d1 and c1, while max1 and max2
                ' keep the largest azimuth and m(m.t) errors with pairs d2, c2 and d3, c3. The
                ' tests are strict, so a tie keeps the earlier pair.
                If min > (System.Math.Sqrt(s) / (mo * System.Math.Sqrt(fs))) Then
                    min = (System.Math.Sqrt(s) / (mo * System.Math.Sqrt(fs)))
                    d1 = dohinh(i).id
                    c1 = dohinh(i).ic
                End If
                If max1 < mo * Sqrt(Fa) Then
                    max1 = mo * Sqrt(Fa)
                    d2 = dohinh(i).id
                    c2 = dohinh(i).ic
                End If
                ' max2 is tested with the same expression as the last printed column, written with
                ' a literal constant in the place of ro.
                If max2 < mo * Sqrt(fs + Fa * s / (206264.8062470964 * 206264.8062470964)) Then
                    max2 = mo * Sqrt(fs + Fa * s / (206264.8062470964 * 206264.8062470964))
                    d3 = dohinh(i).id
                    c3 = dohinh(i).ic
                End If
            End If
        Next
        stb = stb / dem
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Estimated accuracy result"))
        PrintLine(5, "\par }{\f0\fs28 ")
        ' The summary repeats the extremes found above, and each heading names the point or pair,
        ' trimmed with RTrim, that produced the value.
        PrintLine(5, UnicodeToRTF("\par  1 . Root mean square error (weighting scalar=1). "))
        PrintLine(5, "\par             mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }} " & Format(mo, "0.000"))
        PrintLine(5, UnicodeToRTF("\par  2 . Root mean square position error max : (" & RTrim(diem(imax).Ten) & ")"))
        PrintLine(5, "\par             mp = " & Format(max, ss) & "(m).")
        PrintLine(5, UnicodeToRTF("\par  3 . Error covariant precision ratio max : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")"))
        ' The minimum ratio is printed with the same hundreds rounding as the table rows.
        PrintLine(5, "\par             mS/S = 1/ " & System.Math.Round(min / 100, 0) & "00")
        PrintLine(5, UnicodeToRTF("\par  4 . Root mean square error azimuth max : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")"))
        PrintLine(5, "\par             m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & Format(max1, s1) & """")
        PrintLine(5, UnicodeToRTF("\par  5 . Root mean square error mutual max : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")"))
        PrintLine(5, "\par             m(m.t) = " & Format(max2, s3) & "(m).")
        PrintLine(5, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a non-negative number, so a one-digit day or month has
        ' length 2 and gets a 0 prefix. Day 7 gives " 7" and prints as 07, while day 12 gives "
        ' 12", length 3, with no prefix.
        If Len(Str(Today.Day)) = 2 Then xau1 = "0"
        If Len(Str(Today.Day)) = 3 Then xau1 = ""
        If Len(Str(Today.Month)) = 2 Then xau2 = "0"
        If Len(Str(Today.Month)) = 3 Then xau2 = ""
        PrintLine(5, UnicodeToRTF("\par                                            Date " & xau1 & Today.Day & " month " & xau2 & Today.Month & " year " & Today.Year))
        PrintLine(5, UnicodeToRTF("\par        Observing   staff :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Calcutating staff :................................."))
        ' Only the major and minor parts of the application's version are shown.
        PrintLine(5, UnicodeToRTF("\par        The results were calculated by software CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par     ----------------------ooo0ooo -------------------------")
        PrintLine(5, "\par}}")
        FileClose(5)
        ' Exit Sub keeps the success path from falling into the error handler below.
        Exit Sub
LoiGhiTep:
        MsgBox(Err.Description)
        FileClose(5)
        Coloi = True
    End Sub
End Class
