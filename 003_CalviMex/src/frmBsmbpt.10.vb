' Writes the English RTF report of a constrained network adjustment, using results that the
' adjustment has already left in shared form state. The inputs are the point array diem (new
' points at indices 0 to sdm-1, control points after them), the azimuth, angle and distance
' arrays, the residual vector V, the cofactor values in R reached through the IR offsets, and the
' unit error mo. Sections go out in a fixed order: specifications, control points, control
' azimuths, adjusted coordinates, angles, distances, the covariant terms between point pairs, and
' a summary of the extremes. DoHinhLuoi and tuongho are called partway through to supply the pair
' data. Any runtime error closes the file and sets Coloi.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports System.IO.File
Imports System.Math

Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form

#Region "II.5. Tạo Báo cáo keqbsmbpt.doc bằng Tiếng Anh"
    ''' <summary>
    ''' Builds the whole report in a single pass over shared state. It returns nothing; a failure
    ''' shows up only as the message box and the Coloi flag.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWordEN()
        ' Any runtime error moves execution to the handler at the end, which closes the file and
        ' shows the error to the user.
        On Error GoTo LoiGhiTep
        ' These three format patterns are read once from text boxes. fX formats coordinates and
        ' linear errors in metres, fse formats seconds of arc, and fmtS formats distances. Every
        ' number goes through one of them, so the user's patterns set the decimals throughout the
        ' report.
        Dim fX As String
        Dim fse As String
        Dim fmtS As String
        '----------------------
        Dim FileNum As Short
        '----------------------
        fX = txtXY.Text
        fse = txtse.Text
        fmtS = txtS.Text

        'Mơ file
        FileNum = 5
        ' Output mode creates or overwrites KQBSMBPT.doc in the CalviMex folder under My
        ' Documents. The content is RTF even though the file name ends in .doc. File number 5 is
        ' fixed, so no other open file may use that number while this method runs.
        FileOpen(FileNum, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSMBPT.doc", OpenMode.Output) 'mo tep de ghi ket qua
        ' The RTF header holds a font table with f0, an A4 page size with margins in twips, and a
        ' centred PAGE field in the footer. The outer "{\rtf" group stays open until the final
        ' "\par}}". Later sections reopen formatting with "\par }{", so the braces must stay
        ' balanced when lines are added.
        PrintLine(FileNum, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        ' Lines that carry readable text go through UnicodeToRTF before writing. Lines that hold
        ' only control words are written unchanged.
        PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28                CONSTRAINED NETWORK ADJUSTMENT REPORT"))
        PrintLine(FileNum, "\par }{")
        PrintLine(FileNum, UnicodeToRTF("\par }{\b\i\f0\fs28 Name of project :  " & txttenluoi.Text))
        PrintLine(FileNum, "\par }{")
        PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Specifications network"))

        ' sdm is both the count of new points and the index in diem where the control points
        ' begin, as the control-point table below relies on.
        PrintLine(FileNum, UnicodeToRTF("\par }{\f0\fs28   + Number of control points      : " & sdg))

        PrintLine(FileNum, UnicodeToRTF("\par   + Number of new points          : " & sdm))
        PrintLine(FileNum, UnicodeToRTF("\par   + Number of azimuth             : " & npvi))
        PrintLine(FileNum, UnicodeToRTF("\par   + Number of hozizontal angle    : " & nGoc))
        PrintLine(FileNum, UnicodeToRTF("\par   + Number of hozizontal distance : " & nCanh))
        ' Each a-priori accuracy line is written only when that kind of observation exists. The
        ' trailing """" writes a seconds mark after the value.
        If npvi <> 0 Then
            PrintLine(FileNum, UnicodeToRTF("\par   + RMSE of azimuth       : m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & ma & """"))
        End If
        If nGoc <> 0 Then
            PrintLine(FileNum, UnicodeToRTF("\par   + RMSE of angle (network level): m{\field{\*\fldinst SYMBOL 98 \\f ""Symbol"" \\s 14}} = " & mb & """"))
        End If
        ' Which distance accuracy line appears depends on the exact text of CboSSCanh. Text that
        ' matches neither form prints no distance accuracy line. The square-root form writes its
        ' squares with \super.
        If nCanh <> 0 And CboSSCanh.Text = "mD=+/-(a+b.ppm)" Then
            PrintLine(FileNum, UnicodeToRTF("\par   + RMSE of distance(mea.machine): mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}(" & msa & "+" & msb & ".ppm) mm"))
        End If
        If (nCanh <> 0 And CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)") Then
            PrintLine(FileNum, UnicodeToRTF("\par   + RMSE of distance(mea.machine): mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}sqr(" & msa & "}{\fs28\super\insrsid12857147 2}{\fs28+" & msb & "}{\fs28\super\insrsid12857147 2}{\fs28.ppm) mm"))
        End If
        PrintLine(FileNum, "\par")
        PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Control points list"))
        PrintLine(FileNum, "\par}")

        ' In each table, \trowd starts a row definition and each \cellx sets a cell's right edge
        ' in twips, with border flags placed before it. That definition governs the cells that
        ' follow until the next \trowd. Every table defines its header rows separately, and its
        ' data rows all reuse the last definition written before its loop.
        PrintLine(FileNum, "\par\trowd \trgaph100\trleft ")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")

        PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Ord \cell \qc\intbl Point name\cell \qc\intbl N(m)\cell \qc\intbl E(m)\cell \intbl \row }"))
        PrintLine(FileNum, "\trowd \trgaph100\trleft ")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        ' Control points occupy diem(sdm) to diem(nd-1) and are numbered from 1, so with sdm = 3,
        ' diem(3) prints as row 1. Each data row after the first begins with "\intbl \row", which
        ' ends the previous row. The line after the loop ends the last row.
        For i = sdm To nd - 1
            If i = sdm Then
                Print(FileNum, "\pard \qc\intbl {\f0\fs28 ")
            Else
                Print(FileNum, "\pard \intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(FileNum, VB6.Format(i - sdm + 1, "###"))
            Print(FileNum, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & VB6.Format(diem(i).X, fX) & " \cell  \qr\intbl " & VB6.Format(diem(i).Y, fX))
            PrintLine(FileNum, " \cell }")
        Next

        PrintLine(FileNum, "\intbl \row\pard {\f0\fs28 ")
        ' The progress bar moves through fixed checkpoints, 78, 82, 85, 88 and 92, as the sections
        ' finish.
        ProgressBar1.Value = 78
        If npvi <> 0 Then
            PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Control azimuth list"))
            PrintLine(FileNum, "\par}")
            PrintLine(FileNum, "\par \trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(FileNum, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 Obs \cell Orientation \cell The value of angle \cell \pard \intbl \row }"))
            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrl\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(FileNum, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 ID \cell \ Stand - Watching \cell o    '    ""   \cell \pard \intbl \row }"))
            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            ' Each azimuth, held in radians, is split into whole degrees by Fix, minutes from the
            ' fractional part times 60, and seconds from what remains.
            For i = 0 To npvi - 1
                deg = pvi(i).rad * 180 / System.Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                ' The rollover test compares formatted strings, so it catches seconds that would
                ' print as 60 under fse. For example, deg 30.99999999 with fse "0.0" gives 30, 59
                ' and 59.99996, which prints as "60.0". Seconds become 0, minutes become 60, and
                ' the next line carries that into degrees, giving 31 00 0.0. The angle and
                ' covariant tables repeat this check.
                If VB6.Format(se, fse) = VB6.Format(60, fse) Then se = 0 : mi = mi + 1
                If mi = 60 Then mi = 0 : de = de + 1
                If i = 0 Then
                    Print(FileNum, "\pard \qc\intbl {\f0\fs28 ")
                Else
                    Print(FileNum, "\pard \intbl \row \pard \qc\intbl {\f0\fs28 ")
                End If
                Print(FileNum, VB6.Format(i + 1, "###") + " \cell \pard \qc\intbl ")
                ' pvi(i).id and pvi(i).ic index diem for the station and target names. A
                ' Symbol-font field between them draws the separator character.
                Print(FileNum, diem(pvi(i).id).Ten + "{\insrsid397674 {\field{\*\fldinst SYMBOL 174 \\f ""Symbol"" \\s 10}{\fldrslt\f3\fs20}}}" + diem(pvi(i).ic).Ten + " \cell \pard \qr\intbl ")
                PrintLine(FileNum, VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, fse) + " \cell }")
            Next
            PrintLine(FileNum, "\intbl \row\pard {\f0\fs28")
        End If

        ' This table lists only the new points, diem(0) to diem(sdm-1), numbered from 1.
        PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Adjusted coodinates"))
        PrintLine(FileNum, "\par ")
        PrintLine(FileNum, "\par }\trowd \trgaph100\trleft ")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Ord \cell \qc\intbl Point name\cell \qc\intbl N(m)\cell \qc\intbl E(m)\cell mN(m)\cell mE(m)\cell mP(m)\cell \intbl \row }"))

        PrintLine(FileNum, "\trowd \trgaph100\trleft ")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        ' max and imax track the point with the largest mP among the new points, for summary item
        ' 2. Because max starts at 0, the first point with a positive error sets it.
        max = 0
        For i = 0 To sdm - 1
            ' For point i, R(2i+IR(2i)) is the N cofactor and R(2i+1+IR(2i+1)) is the E cofactor,
            ' as the mN and mE columns below show. R(2i+IR(2i+1)) is the N-E cross term. mP is
            ' mo*sqrt(qNN+qEE).
            If max < mo * Sqrt(R(2 * i + IR(2 * i)) + R(2 * i + 1 + IR(2 * i + 1))) Then
                max = mo * Sqrt(R(2 * i + IR(2 * i)) + R(2 * i + 1 + IR(2 * i + 1)))
                imax = i
            End If
            ' The ellipse semi-axes are mo*sqrt((qNN+qEE ± sqrt((qNN-qEE)² + 4qNE²))/2). Take mo =
            ' 1, qNN = 0.0003, qEE = 0.0001 and qNE = 0. The inner root is 0.0002, so Major =
            ' sqrt(0.0006)/sqrt(2) = 0.01732 and Minor = sqrt(0.0002)/sqrt(2) = 0.01. With qNE at
            ' 0, the axes equal mN and mE.
            Major(i) = mo * Sqrt(R(2 * i + IR(2 * i)) + R(2 * i + 1 + IR(2 * i + 1)) + Sqrt((R(2 * i + IR(2 * i)) - R(2 * i + 1 + IR(2 * i + 1))) * (R(2 * i + IR(2 * i)) - R(2 * i + 1 + IR(2 * i + 1))) + 4 * R(2 * i + IR(2 * i + 1)) * R(2 * i + IR(2 * i + 1)))) / Sqrt(2)
            Minor(i) = mo * Sqrt(R(2 * i + IR(2 * i)) + R(2 * i + 1 + IR(2 * i + 1)) - Sqrt((R(2 * i + IR(2 * i)) - R(2 * i + 1 + IR(2 * i + 1))) * (R(2 * i + IR(2 * i)) - R(2 * i + 1 + IR(2 * i + 1))) + 4 * R(2 * i + IR(2 * i + 1)) * R(2 * i + IR(2 * i + 1)))) / Sqrt(2)
            ' Atan2 of 2*qNE and qNN-qEE returns a value in (-pi, pi], keeping the quadrant. The
            ' next line moves negative values into [0, 2*pi).
            MajorAngle(i) = Atan2(2 * R(2 * i + IR(2 * i + 1)), R(2 * i + IR(2 * i)) - R(2 * i + 1 + IR(2 * i + 1)))
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * System.Math.PI
            If i = 0 Then
                Print(FileNum, "\qc\intbl {\f0\fs28 ")
            Else
                Print(FileNum, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(FileNum, VB6.Format(i + 1, "###") + " \cell \qc\intbl ")
            Print(FileNum, diem(i).Ten + " \cell \qr\intbl " & VB6.Format(diem(i).X, fX) & " \cell \qr\intbl " & VB6.Format(diem(i).Y, fX))
            ' The three error columns are mo*sqrt(qNN), mo*sqrt(qEE) and mo*sqrt(qNN+qEE). With
            ' the numbers above they are 0.0173, 0.0100 and 0.0200. They use Format with the same
            ' fX pattern as the coordinates.
            PrintLine(FileNum, " \cell \qr\intbl " & Format(mo * Sqrt(R(2 * i + IR(2 * i))), fX) & "\cell \qr\intbl " & Format(mo * Sqrt(R(2 * i + 1 + IR(2 * i + 1))), fX) & "\cell \qr\intbl " & Format(mo * Sqrt(R(2 * i + IR(2 * i)) + R(2 * i + 1 + IR(2 * i + 1))), fX) & " \cell}")
        Next
        PrintLine(FileNum, "\intbl \row\pard {\f0\fs28 ")
        ProgressBar1.Value = 82
        If nGoc <> 0 Then
            PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Angle observations, residual and adjusted angles"))
            PrintLine(FileNum, "\par")
            PrintLine(FileNum, "\par }\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\cellx8200")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs \cell \qc\intbl Angle notation \cell \qc\intbl Obs.Angle \cell \qc\intbl Residu \cell \qc\intbl Adj.Angle\cell \intbl\row }"))
            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 ID \cell \qc\intbl Left\cell \qc\intbl Center\cell \qc\intbl Right \cell \qc\intbl o     '     "" \cell \qc\intbl "" \cell \qc\intbl o    '     ""\cell \intbl\row }"))
            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9950")
            ' goc(i) and V(i) share the index i, so the first nGoc residuals belong to the angles.
            ' The distance tables therefore read their residuals from offset nGoc.
            For i = 0 To nGoc - 1
                deg = goc(i).rad * 180 / System.Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                If VB6.Format(se, fse) = VB6.Format(60, fse) Then se = 0 : mi = mi + 1
                If mi = 60 Then mi = 0 : de = de + 1

                ' The adjusted angle adds the residual, which V holds in seconds, divided by 3600
                ' to the unrounded deg, so the display carry above has no effect on it. For
                ' example, 45.5 with V = -1.8 gives 45.4995, which prints as 45 29 58.2.
                deg = deg + V(i) / 3600
                de1 = Fix(deg)
                mi1 = Fix((deg - de1) * 60)
                se1 = ((deg - de1) * 60 - mi1) * 60
                If VB6.Format(se1, fse) = VB6.Format(60, fse) Then se1 = 0 : mi1 = mi1 + 1
                If mi1 = 60 Then mi1 = 0 : de1 = de1 + 1
                If i = 0 Then
                    Print(FileNum, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(FileNum, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(FileNum, VB6.Format(i + 1, "###") + " \cell \qc\intbl ")
                Print(FileNum, diem(goc(i).it).Ten + "\cell \qc\intbl " + diem(goc(i).ig).Ten + "\cell \qc\intbl " + diem(goc(i).ip).Ten + " \cell \qr\intbl ")
                Print(FileNum, VB6.Format(de, "#00") & " " & VB6.Format(mi, "#00") & " " & VB6.Format(se, fse))
                ' A negative residual gets its minus sign from Format. Zero or positive residuals
                ' get a literal "+" placed before the pattern, so 1.5 with "0.0" prints as "+1.5".
                If V(i) < 0 Then
                    PrintLine(FileNum, " \cell \qr\intbl " & VB6.Format(V(i), fse) & " \cell \qr\intbl " + VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, fse) + " \cell }")
                End If
                If V(i) >= 0 Then
                    PrintLine(FileNum, " \cell \qr\intbl " & VB6.Format(V(i), "+" + fse) & " \cell \qr\intbl " + VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, fse) + " \cell }")
                End If
            Next
            PrintLine(FileNum, "\intbl\row \pard {\f0\fs28")
        End If
        ProgressBar1.Value = 85

        ' Check1 selects one of the two distance tables. When checked, the table adds the two
        ' correction columns; when unchecked, it shows only the observed distance, the residual
        ' and the adjusted distance.
        If nCanh <> 0 And Check1.CheckState <> CheckState.Unchecked Then
            PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Distance observations, residual and adjusted dists"))
            PrintLine(FileNum, "\par ")
            PrintLine(FileNum, "\par }\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\cellx3850")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(FileNum, "\clbrdrt\brdrs\cellx6250")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(FileNum, "\clbrdrt\brdrs\cellx8400")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9850")
            ' The projection choice changes only the heading of the second correction column. It
            ' reads Gauss when the trimmed text is exactly GAUSS and UTM for any other text.
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs\cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist \cell \qc\intbl Elip \cell \qc\intbl Gauss \cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
            Else
                PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs\cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist \cell \qc\intbl Elip \cell \qc\intbl UTM \cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
            End If
            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(FileNum, "\clbrdrb\brdrs\cellx3850")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(FileNum, "\clbrdrb\brdrs\cellx6250")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(FileNum, "\clbrdrb\brdrs\cellx8400")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9850")
            PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 ID\cell \qc\intbl From Point \cell \qc\intbl To Point \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}"))

            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3850")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6250")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8400")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9850")
            For i = 0 To nCanh - 1
                If i = 0 Then
                    Print(FileNum, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(FileNum, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(FileNum, VB6.Format(i + 1, "###") + " \cell \qc\intbl ")
                Print(FileNum, diem(canh(i).id).Ten + " \cell \qc\intbl " + diem(canh(i).ic).Ten + " \cell \qr\intbl ")
                ' canh(i).s already includes both corrections, so the observed value is recovered
                ' as s - ds1 - ds2. For example, s = 1000.050, ds1 = -0.020 and ds2 = 0.030 print
                ' 1000.040. The adjusted distance is s + V(i + nGoc).
                Print(FileNum, VB6.Format(canh(i).s - ds1(i) - ds2(i), fmtS) + " \cell \qr\intbl ")
                Print(FileNum, VB6.Format(ds1(i), fmtS) + " \cell \qr\intbl ")
                Print(FileNum, VB6.Format(ds2(i), fmtS) + " \cell \qr\intbl ")
                If V(i + nGoc) < 0 Then Print(FileNum, VB6.Format(V(i + nGoc), fmtS) + " \cell \qr\intbl ")
                If V(i + nGoc) >= 0 Then Print(FileNum, VB6.Format(V(i + nGoc), "+" + fmtS) + " \cell \qr\intbl ")
                PrintLine(FileNum, VB6.Format(canh(i).s + V(i + nGoc), fmtS) + " \cell}")
            Next
            PrintLine(FileNum, "\intbl\row \pard {\f0\fs28")
        End If

        If nCanh <> 0 And Check1.CheckState = CheckState.Unchecked Then
            PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Distance observations, residual and adjusted dists"))
            PrintLine(FileNum, "\par ")
            PrintLine(FileNum, "\par }\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\cellx3850")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(FileNum, "\clbrdrt\brdrs\cellx6400")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7850")
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs \cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist\cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
            Else
                PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Obs \cell \qc\intbl Distance notation \cell \qc\intbl Obs.Dist\cell \qc\intbl Res \cell \qc\intbl Adj.Dist \cell \intbl \row }"))
            End If
            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(FileNum, "\clbrdrb\brdrs\cellx3850")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(FileNum, "\clbrdrb\brdrs\cellx6400")
            PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7850")
            PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 ID\cell \qc\intbl From Point \cell \qc\intbl To Point \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}"))

            PrintLine(FileNum, "\trowd \trgaph100\trleft ")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3850")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6400")
            PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7850")
            For i = 0 To nCanh - 1
                If i = 0 Then
                    Print(FileNum, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(FileNum, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(FileNum, VB6.Format(i + 1, "###") + " \cell \qc\intbl ")
                Print(FileNum, diem(canh(i).id).Ten + " \cell \qc\intbl " + diem(canh(i).ic).Ten + " \cell \qr\intbl ")
                ' This table prints s itself as the observed distance, without removing any
                ' corrections.
                Print(FileNum, VB6.Format(canh(i).s, fmtS) + " \cell \qc\intbl ")
                If V(i + nGoc) < 0 Then Print(FileNum, VB6.Format(V(i + nGoc), fmtS) + " \cell \qr\intbl ")
                If V(i + nGoc) >= 0 Then Print(FileNum, VB6.Format(V(i + nGoc), "+" + fmtS) + " \cell \qr\intbl ")
                PrintLine(FileNum, VB6.Format(canh(i).s + V(i + nGoc), fmtS) + " \cell}")
            Next
            PrintLine(FileNum, "\intbl\row \pard {\f0\fs28")
        End If

        ProgressBar1.Value = 88

        PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Covariant terms"))
        PrintLine(FileNum, "\par ")
        PrintLine(FileNum, "\par }\trowd \trgaph100\trleft ")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")

        PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 Covariant terms \cell \qc\intbl Distance \cell \qc\intbl Azimuth \cell \qc\intbl ms/S \cell \qc\intbl m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}}  \cell \qc\intbl m(m.t) \cell \intbl \row }"))

        PrintLine(FileNum, "\trowd \trgaph100\trleft ")
        PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(FileNum, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")

        PrintLine(FileNum, UnicodeToRTF("\qc\intbl {\f0\fs28 From Point \cell \qc\intbl \ To Point \cell \qc\intbl (m) \cell \qc\intbl o   '    "" \cell \qc\intbl \cell \qc\intbl "" \cell \qc\intbl (m) \cell \intbl \row }"))

        PrintLine(FileNum, "\trowd \trgaph100\trleft ")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(FileNum, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9600")

        ' min starts very large so the first pair replaces it. After the loop, min holds the
        ' smallest ratio S/mS (the weakest relative precision) with its pair in d1/c1. max1 holds
        ' the largest azimuth error with its pair in d2/c2, and max2 the largest mutual error with
        ' its pair in d3/c3.
        min = 999999999999999
        max1 = 0
        max2 = 0
        stb = 0
        dem = 0

        ' DoHinhLuoi is called only at this point, just before the loop reads dohinh(1..ndohinh).
        ' That loop is 1-based.
        Call DoHinhLuoi()
        ProgressBar1.Value = 92

        For i = 1 To ndohinh
            ' Only pairs with ma = 0 get a row and count toward dem. This method assigns none of
            ' s, fs, Fa, de, mi and se inside the loop, so each row uses the values present in
            ' shared state once tuongho(id, ic) returns.
            If dohinh(i).ma = 0 Then
                tuongho(dohinh(i).id, dohinh(i).ic)
                If VB6.Format(se, fse) = VB6.Format(60, fse) Then se = 0 : mi = mi + 1
                If mi = 60 Then mi = 0 : de = de + 1
                dem = dem + 1
                If dem = 1 Then
                    Print(FileNum, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(FileNum, "\intbl \row \pard \qc\intbl {\f0\fs28 ")
                End If
                ' The distance column prints Math.Sqrt(s), so s holds the squared distance.
                Print(FileNum, diem(dohinh(i).id).Ten + " \cell \qc\intbl " + diem(dohinh(i).ic).Ten + " \cell \qr\intbl " + VB6.Format(Math.Sqrt(s), fmtS))
                Print(FileNum, " \cell \qr\intbl " & VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, fse))
                ' The ratio T = sqrt(s)/(mo*sqrt(fs)) is rounded to hundreds by rounding T/100 and
                ' appending "00". For example, sqrt(s) = 1500 with fs = 1e-4 and mo = 1 gives
                ' "1/150000", and T = 123456 gives "1/123500". Math.Round rounds halves to even,
                ' so 1234.5 becomes 1234. The mutual error adds the azimuth term Fa*s/ro² to fs.
                PrintLine(FileNum, " \cell \qr\intbl 1/" & Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0) & "00 \cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(Fa), fse) & "\cell " & VB6.Format(mo * Math.Sqrt(fs + Fa * s / ro / ro), fmtS) + " \cell}")
                If min > Math.Sqrt(s) / (mo * Math.Sqrt(fs)) Then
                    min = Math.Sqrt(s) / (mo * Math.Sqrt(fs))
                    d1 = dohinh(i).id
                    c1 = dohinh(i).ic
                End If
                If max1 < mo * Math.Sqrt(Fa) Then
                    max1 = mo * Math.Sqrt(Fa)
                    d2 = dohinh(i).id
                    c2 = dohinh(i).ic
                End If
                ' (ro*ro) here matches /ro/ro in the printed column, so the tracked maximum
                ' matches a printed row.
                If max2 < mo * Math.Sqrt(fs + Fa * s / (ro * ro)) Then
                    max2 = mo * Math.Sqrt(fs + Fa * s / (ro * ro))
                    d3 = dohinh(i).id
                    c3 = dohinh(i).ic
                End If
            End If
        Next
        stb = stb / dem
        PrintLine(FileNum, "\intbl\row \pard {\f0\fs28")
        PrintLine(FileNum, UnicodeToRTF("\par }{\b\f0\fs28 Estimated accuracy result"))
        PrintLine(FileNum, "\par }{\f0\fs28 ")
        ' Items 2 to 5 print the extremes tracked above, with the point names trimmed of trailing
        ' blanks.
        PrintLine(FileNum, UnicodeToRTF("\par  1 . Root mean square error (weighting scalar=1). "))
        PrintLine(FileNum, "\par             mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }} " & VB6.Format(mo, "0.000"))
        PrintLine(FileNum, UnicodeToRTF("\par  2 . Root mean square position error max : (" & RTrim(diem(imax).Ten) & ")"))
        PrintLine(FileNum, "\par             mp = " & VB6.Format(max, fX) & "(m).")
        PrintLine(FileNum, UnicodeToRTF("\par  3 . Error covariant precision ratio max : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")"))
        ' This uses the same hundreds rounding as the table, so the summary ratio matches the
        ' weakest row.
        PrintLine(FileNum, "\par             mS/S = 1/ " & Math.Round(min / 100, 0) & "00")
        PrintLine(FileNum, UnicodeToRTF("\par  4 . Root mean square error azimuth max : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")"))
        PrintLine(FileNum, "\par             m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & VB6.Format(max1, fse) & """")
        PrintLine(FileNum, UnicodeToRTF("\par  5 . Root mean square error mutual max : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")"))
        PrintLine(FileNum, "\par             m(m.t) = " & VB6.Format(max2, fmtS) & "(m).")
        PrintLine(FileNum, "\par ---------------------------------------------------------")
        ' Str gives a positive number a leading space, so a length of 2 means one digit and a "0"
        ' is prepended. Day 7 becomes " 7", which prints as "07". The month uses the same rule.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Month(Today))) = 3 Then xau2 = ""
        PrintLine(FileNum, UnicodeToRTF("\par                                            Date " & xau1 & DateAndTime.Day(Today) & " month " & xau2 & Month(Today) & " year " & Year(Today)))
        PrintLine(FileNum, UnicodeToRTF("\par        Observing   staff :.................................."))
        PrintLine(FileNum, UnicodeToRTF("\par        Calcutating staff :................................."))
        ' The version printed is the assembly's major and minor numbers only.
        PrintLine(FileNum, UnicodeToRTF("\par        The results were calculated by software CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(FileNum, "\par     ----------------------ooo0ooo -------------------------")
        ' This line ends the last formatting group and then the outer document group opened by
        ' "{\rtf".
        PrintLine(FileNum, "\par}}")

        FileClose(FileNum)
        Exit Sub

' The handler closes file 5, shows the error text, and sets Coloi to True in shared state to
' record the failure.
LoiGhiTep:
        FileClose(FileNum)
        MsgBox(Err.Description)
        Coloi = True
    End Sub
#End Region
End Class
