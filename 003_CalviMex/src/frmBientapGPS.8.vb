' Writes a GPS network adjustment report as an RTF file and shows it in frmDocument's rich-text
' box. The report is built from arrays and counts that this method only reads: baselines, closure
' triangles, points and edges, plus TenCT, Zone and mo. It has a header, up to seven tables in
' fixed order, a precision summary and a signature block, all written to file number 5. Each table
' first declares its cell boundaries and then streams one row per element. While it does so it
' tracks the extremes that are printed under the table. The form's progress bar steps from 76 to
' 100 as sections finish.
Imports System.IO

Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PathReport names a folder, not a file. All output goes through file number 5 from FileOpen
    ''' to FileClose, so no other code may hold that number open while this runs. Most id variables
    ''' below start at 0, so an extreme that is never beaten by a later element points back to
    ''' element 0, the element that seeded it.
    ''' </summary>
    Private Sub InKQBS(ByVal PathReport As String)
        ' With this in force a runtime error jumps to the handler at the end, which closes the
        ' file and warns the user instead of loading and offering the report.
        On Error GoTo LoiBaoCao
        ' Tao tep bao cao
        Dim alfa, d, Sct As Double
        ' Whole degrees and whole minutes of an edge azimuth, filled by truncation in the last
        ' table.
        Dim alfa1, alfa2 As Integer
        Dim dX1, dY1, S2D, A2D, Av2D As Double
        ' The brackets are needed because As is a keyword. It counts the edge rows actually
        ' printed in the last table and also tells whether the current row is the first one.
        Dim [aS] As Double
        Dim MaxRatio, MinRatio, MaxRms, MinRms As Double
        Dim idMaxRatio, idMinRatio, idMaxRms, idMinRms As Integer
        Dim MinRatioTg, MaxRatioTg As Double
        Dim idMinRatioTg, idMaxRatioTg As Integer
        ' Extremes for the adjusted-baseline table: correction vector length (Mhc), baseline error
        ' mS and relative precision S/mS, each with the index of the baseline that holds it.
        Dim Mhc, MaxMhc, MinMhc, MaxMs, MinMs, MinRelS, MaxRelS As Double
        Dim idMaxMhc, idMinMhc, idMaxMs, idMinMs, idMinRelS, idMaxRelS As Integer
        Dim Max2D1, Min2D1 As Double
        Dim idMax2D1, idMin2D1 As Integer
        ' Extremes for the edge table, each with the indices of both end points. The second name
        ' of each index pair is its end point, printed after the first.
        Dim MinRel, MaxRel, MaxMAz, MinMAz, MaxMh, MinMh, MaxS, MinS As Double
        Dim idMinRel1, idMinRel2, idMaxRel1, idMaxRel2, idMaxAz1, idMaxAz2, idMinAz1, idMinAz2 As Integer
        Dim idMaxMh1, idMaxMh2, idMinMh1, idMinMh2, idMaxS1, idMaxS2, idMinS1, idMinS2 As Integer
        Dim sDay, sMonth As String
        Dim mstr1, mstr2, mstr3 As String
        ' sDay and sMonth become "0" prefixes for one-digit day and month numbers in the signature
        ' line.
        sDay = ""
        sMonth = ""
        ' mstr3 gives three decimals and is used for metre values throughout. mstr2 gives two
        ' decimals and is used for arc seconds and for the summary lengths.
        mstr3 = "0.000"
        mstr1 = "0.000000"
        mstr2 = "0.00"
        ' An existing folder gets KQBSGPS.doc inside it. Otherwise the file goes to CalviMex under
        ' My Documents, a folder this method does not create.
        If Not Directory.Exists(PathReport) Then
            ' When that folder is missing, FileOpen fails, control goes to LoiBaoCao, and the user
            ' sees the error text.
            PathReport = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex" & "\KQBSGPS.doc"
        Else
            PathReport = PathReport & "\KQBSGPS.doc"
        End If

        ' Output mode creates the file or truncates an existing one, so a new run overwrites any
        ' earlier KQBSGPS.doc at the same path.
        FileOpen(5, PathReport, OpenMode.Output)

        ' Opens the RTF document group and defines font f0. The page is A4 in twips (11907 by
        ' 16840), and the margins are also given in twips. The footer shows a centred PAGE field.
        ' The footer group is left open here and is closed by the "}" at the start of the next
        ' line, and the outer document group is closed only at the end of the report.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        ' Lines with Vietnamese text go through UnicodeToRTF before they are written. Lines of
        ' plain RTF control words are written as they stand.
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24                KẾT QUẢ BÌNH SAI LƯỚI GPS"))

        ' Each line in the pattern "\par }{ ... " ends the previous paragraph, closes the previous
        ' formatting group and opens a new one. An empty "\par }{" therefore gives a blank line
        ' and keeps the brace nesting balanced.
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs24 Tên công trình : " & TenCT))

        PrintLine(5, "\par }{")

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 1: BẢNG TRỊ ĐO GIA SỐ TỌA ĐỘ VÀ CÁC CHỈ TIÊU SAI SỐ"))
        PrintLine(5, "\par")

        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                ELLIPSOID QUI CHIẾU: WGS-84"))
        ' Inbang
        PrintLine(5, "\par")

        ' \trowd starts a table row definition. Each \cellx that follows sets the right edge of
        ' one cell in twips, and the \clbrdr words give that cell its borders. Each header is two
        ' RTF rows: the first has top borders, the second bottom borders, so together they look
        ' like one header box.
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")

        ' There is no boundary at 2350 in this row, so "Tên đỉnh cạnh" spans both the start-point
        ' and end-point columns of the row below. This gives 7 cells here against 8 in the second
        ' header row.
        PrintLine(5, "\clbrdrt\brdrs\cellx3900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\cellx6700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8100")
        PrintLine(5, "\clbrdrt\brdrs\cellx8950")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl DX\cell \qc\intbl DY \cell \qc\intbl DZ \cell \qc\intbl RMS \cell \qc\intbl RATIO \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrb\brdrs\cellx3900")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrb\brdrs\cellx6700")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8100")
        PrintLine(5, "\clbrdrb\brdrs\cellx8950")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl\cell \intbl \row}"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        ' Cell layout for the data rows, with all four borders on each of the 8 cells. No new
        ' \trowd is written inside the loop, so every data row of the table uses this layout.
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")


        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3900")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6700")


        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8950")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        ' The extremes are seeded from baseline 0, so at least one baseline must exist. Strict
        ' comparisons in the loop keep the first of equal values. For example, RMS values 0.010,
        ' 0.008, 0.008 give minimum index 1.
        MaxRatio = Baseline(0).RATIO
        MinRatio = Baseline(0).RATIO
        MaxRms = Baseline(0).RMS
        MinRms = Baseline(0).RMS
        For i = 0 To nBaselines - 1
            If Baseline(i).RATIO > MaxRatio Then
                MaxRatio = Baseline(i).RATIO
                idMaxRatio = i
            End If
            If Baseline(i).RATIO < MinRatio Then
                MinRatio = Baseline(i).RATIO
                idMinRatio = i
            End If
            If Baseline(i).RMS > MaxRms Then
                MaxRms = Baseline(i).RMS
                idMaxRms = i
            End If
            If Baseline(i).RMS < MinRms Then
                MinRms = Baseline(i).RMS
                idMinRms = i
            End If
            ' A row is closed by "\intbl \row" at the start of the next row, not at its own end.
            ' The first row therefore has nothing to close, and the last row is closed after the
            ' loop.
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If

            ' Numbering is one-based. The "###" format prints it without leading zeros.
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            ' Ten dinh
            Print(5, Baseline(i).dd & " \cell \qc\intbl " & Baseline(i).dc & " \cell \qr\intbl ")
            ' DX - DY
            Print(5, Format(Baseline(i).DX, mstr3) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).DY, mstr3) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).DZ, mstr3) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).RMS, mstr3) & " \cell \qr\intbl ")
            ' Ends the last cell and closes the "{\f0\fs24" group opened at the start of the row.
            PrintLine(5, Format(Baseline(i).RATIO, mstr3) & " \cell}")

        Next i

        ' Closes the last data row. \pard then leaves table paragraph mode so the following
        ' summary lines print as normal paragraphs.
        PrintLine(5, "\intbl\row \pard {\f0\fs24")


        ' The start and end point names are joined by "--" to identify each extreme baseline.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RMS lớn nhất: (" & Baseline(idMaxRms).dd & "--" & Baseline(idMaxRms).dc & ") = " & Format(MaxRms, mstr3)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RMS nhỏ nhất: (" & Baseline(idMinRms).dd & "--" & Baseline(idMinRms).dc & ") = " & Format(MinRms, mstr3)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RATIO lớn nhất: (" & Baseline(idMaxRatio).dd & "--" & Baseline(idMaxRatio).dc & ") = " & Format(MaxRatio, mstr3)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RATIO nhỏ nhất: (" & Baseline(idMinRatio).dd & "--" & Baseline(idMinRatio).dc & ") = " & Format(MinRatio, mstr3)))

        PrintLine(5, "\par")

        ' The progress values are fixed milestones for each finished section, not a measure of
        ' rows written.
        ProgressBar1.Value = 76

        ' With no triangles, the whole of table 2 is skipped, including its headings and summary.
        If ntgiac > 0 Then

            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 2: BẢNG SAI SỐ KHÉP HÌNH"))

            PrintLine(5, "\par")

            PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                ELLIPSOID QUI CHIẾU: WGS-84"))
            ' Inbang
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")

            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx700")

            ' This boundary at 4300 spans the three vertex columns (1900, 3100, 4300) of the
            ' second header row, so this row has 8 cells against 10 below.
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5150")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6000")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7700")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8700")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh tam giác \cell \qc\intbl dX \cell \qc\intbl dY \cell \qc\intbl dZ \cell \qc\intbl fS\cell \qc\intbl [S] \cell \qc\intbl fS/[S]\cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")

            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx700")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx1900")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3100")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5150")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6000")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6850")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7700")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8700")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")

            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT \cell \qc\intbl Đỉnh 1\cell \qc\intbl Đỉnh 2\cell \qc\intbl Đỉnh 3 \cell \qc\intbl (m) \cell \qc\intbl (m) \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl \cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")

            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx700")

            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx1900")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3100")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5150")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6000")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7700")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")

            ' SumS3D/fS is the N of a relative closure 1/N. A 3000 m perimeter closing by 0.015 m
            ' gives 200000, printed as 1/200000. Triangles with fS of zero take no part in the
            ' extremes and are printed without a ratio.
            If tgiac(0).fS > 0 Then MinRatioTg = tgiac(0).SumS3D / tgiac(0).fS
            ' When triangle 0 has a nonzero fS, the minimum and maximum both start at its ratio.
            ' When its fS is zero, the maximum starts at 0 and the minimum at a large value, so
            ' the first positive ratio replaces both.
            MaxRatioTg = MinRatioTg
            If tgiac(0).fS <= 0 Then MinRatioTg = 1000000000
            For i = 0 To ntgiac - 1
                If tgiac(i).fS > 0 Then
                    If tgiac(i).SumS3D / tgiac(i).fS > MaxRatioTg Then
                        MaxRatioTg = tgiac(i).SumS3D / tgiac(i).fS
                        idMaxRatioTg = i
                    End If
                    If tgiac(i).SumS3D / tgiac(i).fS < MinRatioTg Then
                        MinRatioTg = tgiac(i).SumS3D / tgiac(i).fS
                        idMinRatioTg = i
                    End If
                End If
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs24 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
                End If
                Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, tgiac(i).D1 & "\cell \qc\intbl " & tgiac(i).D2 & "\cell \qc\intbl " & tgiac(i).D3 & " \cell \qr\intbl ")
                Print(5, Format(tgiac(i).dX, mstr3) & " \cell \qr\intbl " & Format(tgiac(i).dY, mstr3) & " \cell \qr\intbl " & Format(tgiac(i).dZ, mstr3))
                ' Lengths of the sum column print with one decimal and the ratio is rounded to a
                ' whole number. A zero fS prints dashes, which also avoids dividing by zero.
                PrintLine(5, " \cell \qr\intbl " & Format(tgiac(i).fS, mstr3) & " \cell \qr\intbl " & Format(tgiac(i).SumS3D, "0.0") & " \cell \qr\intbl " & If(tgiac(i).fS > 0, "1/" & Format(tgiac(i).SumS3D / tgiac(i).fS, "0"), "--------") & " \cell }")
            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs24")

            PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 Tổng số tam giác: " & ntgiac))
            ' The largest relative closure is the one with the smallest N. For example, 1/50000 is
            ' a larger error than 1/200000, so this line uses the minimum ratio and the next line
            ' uses the maximum.
            PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Sai số khép tương đối tam giác lớn nhất: (" & tgiac(idMinRatioTg).D1 & "--" & tgiac(idMinRatioTg).D2 & "--" & tgiac(idMinRatioTg).D3 & ") = 1/" & Format(MinRatioTg, "0")))
            PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Sai số khép tương đối tam giác nhỏ nhất: (" & tgiac(idMaxRatioTg).D1 & "--" & tgiac(idMaxRatioTg).D2 & "--" & tgiac(idMaxRatioTg).D3 & ") = 1/" & Format(MaxRatioTg, "0")))
            PrintLine(5, "\par")
        End If
        ProgressBar1.Value = 80
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 3: BẢNG TRỊ BÌNH SAI, SỐ HIỆU CHỈNH, SAI SỐ ĐO GIA SỐ TỌA ĐỘ"))

        PrintLine(5, "\par")

        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                ELLIPSOID QUI CHIẾU: WGS-84"))
        ' Inbang
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\cellx3400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4700")
        PrintLine(5, "\clbrdrt\brdrs\cellx6000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7300")
        PrintLine(5, "\clbrdrt\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' Headings of the adjusted-baseline table. Each data cell below holds two lines: the
        ' adjusted value on the first and its correction on the second.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl DX(m)\cell \qc\intbl DY(m)\cell \qc\intbl DZ(m)\cell \qc\intbl S(m)\cell \qc\intbl mS(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")


        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2100")

        PrintLine(5, "\clbrdrb\brdrs\cellx3400")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4700")
        PrintLine(5, "\clbrdrb\brdrs\cellx6000")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7300")
        PrintLine(5, "\clbrdrb\brdrs\cellx8600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")




        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl vDX(m)\cell \qc\intbl vDY(m)\cell \qc\intbl vDZ(m)\cell \qc\intbl vS(m)\cell \qc\intbl mS/S\cell \intbl \row}"))
        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2100")


        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3400")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        ' The correction of a baseline is the length of the vector (DXbs-DX, DYbs-DY, DZbs-DZ).
        ' For example, corrections of 0.003, -0.004 and 0 give 0.005. Baseline 0 seeds both
        ' extremes.
        MaxMhc = Math.Sqrt((Baseline(0).DXbs - Baseline(0).DX) ^ 2 + (Baseline(0).DYbs - Baseline(0).DY) ^ 2 + (Baseline(0).DZbs - Baseline(0).DZ) ^ 2)
        MinMhc = MaxMhc
        MaxMs = Baseline(0).mS
        MinMs = MaxMs
        ' When baseline 0 has no positive mS, the minimum mS and minimum ratio start at a large
        ' value. Baselines without a positive mS then never set them, and MaxRelS keeps its
        ' starting value of 0.
        If Baseline(0).mS > 0 Then
            MinRelS = Baseline(0).S / Baseline(0).mS
            MaxRelS = MinRelS
        Else
            MinMs = 1000000000
            MinRelS = 1000000000
        End If
        For i = 0 To nBaselines - 1
            Mhc = Math.Sqrt((Baseline(i).DXbs - Baseline(i).DX) * (Baseline(i).DXbs - Baseline(i).DX) + (Baseline(i).DYbs - Baseline(i).DY) * (Baseline(i).DYbs - Baseline(i).DY) + (Baseline(i).DZbs - Baseline(i).DZ) * (Baseline(i).DZbs - Baseline(i).DZ))
            If Mhc > MaxMhc Then
                MaxMhc = Mhc
                idMaxMhc = i
            End If
            If Mhc < MinMhc Then
                MinMhc = Mhc
                idMinMhc = i
            End If
            If Baseline(i).mS > MaxMs Then
                MaxMs = Baseline(i).mS
                idMaxMs = i
            End If
            ' Only positive mS values take part in the minimum, so a zero mS is never reported as
            ' the smallest error.
            If Baseline(i).mS > 0 And Baseline(i).mS < MinMs Then
                MinMs = Baseline(i).mS
                idMinMs = i
            End If
            ' The relative precision is the N of 1/N. For example, S = 1500 m with mS = 0.006 m
            ' gives 250000. Baselines without a positive mS are skipped here and print dashes
            ' below.
            If Baseline(i).mS > 0 Then
                If Baseline(i).S / Baseline(i).mS > MaxRelS Then
                    MaxRelS = Baseline(i).S / Baseline(i).mS
                    idMaxRelS = i
                End If
                If Baseline(i).S / Baseline(i).mS < MinRelS Then
                    MinRelS = Baseline(i).S / Baseline(i).mS
                    idMinRelS = i
                End If
            End If
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            ' Ten dinh
            Print(5, Baseline(i).dd & " \cell \qc\intbl " & Baseline(i).dc & " \cell \qr\intbl ")
            ' DX - DY
            Print(5, Format(Baseline(i).DXbs, mstr3) & "\par " & Format(Baseline(i).DXbs - Baseline(i).DX, mstr3) & " \cell \qr\intbl " & Format(Baseline(i).DYbs, mstr3) & "\par " & Format(Baseline(i).DYbs - Baseline(i).DY, mstr3) & " \cell \qr\intbl " & Format(Baseline(i).DZbs, mstr3) & "\par " & Format(Baseline(i).DZbs - Baseline(i).DZ, mstr3) & " \cell \qr\intbl " & Format(Format(Baseline(i).S, mstr3) & " \cell \qr\intbl ", ""))
            ' The mS cell shows the error over its relative form 1/N. When mS is not positive, it
            ' shows dashes in place of the ratio.
            If Baseline(i).mS > 0 Then
                ' MS theo cong thuc
                PrintLine(5, Format(Baseline(i).mS, mstr3) & "\par 1/" & Format(Baseline(i).S / Baseline(i).mS, "0") & " \cell}")
            Else
                PrintLine(5, Format(Baseline(i).mS, mstr3) & "\par -------- \cell}")
            End If
        Next i
        ' Inbang
        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh cạnh lớn nhất: (" & Baseline(idMaxMhc).dd & "--" & Baseline(idMaxMhc).dc & ") = " & Format(MaxMhc, mstr3) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh cạnh nhỏ nhất: (" & Baseline(idMinMhc).dd & "--" & Baseline(idMinMhc).dc & ") = " & Format(MinMhc, mstr3) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP cạnh lớn nhất: (" & Baseline(idMaxMs).dd & "--" & Baseline(idMaxMs).dc & ") = " & Format(MaxMs, mstr3) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP cạnh nhỏ nhất:  (" & Baseline(idMinMs).dd & "--" & Baseline(idMinMs).dc & ") = " & Format(MinMs, mstr3) & "m"))
        ' As in table 2, the largest relative error belongs to the smallest S/mS, so MinRelS is
        ' printed under "lớn nhất" and MaxRelS under "nhỏ nhất".
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP tương đối cạnh lớn nhất:(" & Baseline(idMinRelS).dd & "--" & Baseline(idMinRelS).dc & ") = 1/" & Format(MinRelS, "0")))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP tương đối cạnh nhỏ nhất:(" & Baseline(idMaxRelS).dd & "--" & Baseline(idMaxRelS).dc & ") = 1/" & Format(MaxRelS, "0")))

        PrintLine(5, "\par")

        ProgressBar1.Value = 83
        ' Toa do vuong goc khong gian
        ' In bang
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 4: BẢNG TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN SAU BÌNH SAI"))

        PrintLine(5, "\par")

        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN WGS84      ELLIPSOID QUI CHIẾU: WGS-84"))
        ' Inbang
        PrintLine(5, "\par")
        ' This table has a single header row, and the same 5-cell layout is declared again below
        ' for the data rows.
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 STT \cell \qc\intbl Tên điểm\cell \qc\intbl X(m)\cell \qc\intbl Y(m)\cell \qc\intbl Z(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")

        ' One row per point, with the adjusted spatial coordinates X3D, Y3D and Z3D to three
        ' decimals.
        For i = 0 To ndiem - 1
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If
            Print(5, Format(i + 1, "###"))
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & Format(diem(i).X3D, mstr3) & " \cell  \qr\intbl " & Format(diem(i).Y3D, mstr3) & " \cell  \qr\intbl " & Format(diem(i).Z3D, mstr3))
            PrintLine(5, " \cell }")
        Next i
        PrintLine(5, "\intbl \row\pard {\f0\fs24 ")

        ProgressBar1.Value = 86

        ' Toa do trac dia
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 5: BẢNG TỌA ĐỘ TRẮC ĐỊA SAU BÌNH SAI"))

        PrintLine(5, "\par")

        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ TRẮC ĐỊA WGS84                      ELLIPSOID QUI CHIẾU: WGS-84"))
        ' Inbang
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
        ' \'b0 writes the degree sign in the column heading, followed by minute and second marks.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 STT \cell \qc\intbl Tên điểm\cell \qc\intbl B(\'b0    '    "")\cell \qc\intbl L(\'b0    '    "")\cell \qc\intbl H(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")

        For i = 0 To ndiem - 1
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If

            Print(5, Format(i + 1, "###"))
            ' B and L are joined into the text as they are, with no Format call, so their stored
            ' form appears in the report. Only H2D is formatted.
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & diem(i).B & " \cell  \qr\intbl " & diem(i).L & " \cell  \qr\intbl " & Format(diem(i).H2D, mstr3))
            PrintLine(5, " \cell }")
        Next i
        PrintLine(5, "\intbl \row\pard {\f0\fs24 ")
        ProgressBar1.Value = 90

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 6: BẢNG KẾT QUẢ TỌA ĐỘ PHẲNG VÀ ĐỘ CAO SAU BÌNH SAI"))

        PrintLine(5, "\par")

        ' Zone is written into the heading as the central meridian.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ PHẲNG VN-2000" & vbTab & "KINH TUYẾN TRỤC : " & Zone & "  ELLIPSOID : WGS-84"))
        ' Inbang
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")

        ' In this first header row, 5300 spans the X and Y columns (3900, 5300) and 10050 spans
        ' the four error columns (7350 to 10050) of the second row.
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6450")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ \cell \qc\intbl Độ cao \cell \qc\intbl Sai số vị trí điểm \cell \intbl\row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2200")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrt\brdrs\clbrdrr\brdrs\cellx3900")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrt\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrt\brdrs\clbrdrr\brdrs\cellx6450")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrt\brdrs\clbrdrr\brdrs\cellx7350")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrt\brdrs\clbrdrr\brdrs\cellx8250")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrt\brdrs\clbrdrr\brdrs\cellx9150")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrt\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT \cell \qc\intbl điểm \cell \qc\intbl X(m)\cell \qc\intbl Y(m) \cell \qc\intbl h(m) \cell \qc\intbl (mx) \cell \qc\intbl (my)\cell \qc\intbl (mh)\cell \qc\intbl (mp)\cell \intbl\row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6450")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8250")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9150")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")

        ' Point 0 seeds the maximum. It seeds the minimum only when its mp2D is positive;
        ' otherwise the minimum starts at a large value. Points with zero mp2D never become the
        ' minimum. If no point has a positive mp2D, the summary prints that large value under
        ' point 0.
        Max2D1 = diem(0).mp2D
        If Max2D1 > 0 Then
            Min2D1 = Max2D1
        Else
            Min2D1 = 1000000000
        End If
        For i = 0 To ndiem - 1
            If diem(i).mp2D > Max2D1 Then
                Max2D1 = diem(i).mp2D
                idMax2D1 = i
            End If
            If diem(i).mp2D > 0 And diem(i).mp2D < Min2D1 Then
                Min2D1 = diem(i).mp2D
                idMin2D1 = i
            End If
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, diem(i).Ten & "\cell \qc\intbl " & Format(diem(i).X2D, mstr3) & "\cell \qc\intbl " & Format(diem(i).Y2D, mstr3) & " \cell \qr\intbl " & Format(diem(i).h, mstr3))
            ' A point with zero mp2D has no plane errors to print, so mx, my and mp show dashes.
            ' mh is still printed when it is nonzero.
            If diem(i).mp2D = 0 Then
                Print(5, " \cell \qr\intbl ------- \cell \qr\intbl -------")
                If diem(i).mh = 0 Then
                    PrintLine(5, " \cell \qr\intbl ------- \cell \qr\intbl ------- \cell }")
                Else
                    PrintLine(5, " \cell \qr\intbl " & Format(diem(i).mh, mstr3) & " \cell \qr\intbl ------- \cell }")
                End If
            Else
                Print(5, " \cell \qr\intbl " & Format(diem(i).mx2D, mstr3) & " \cell \qr\intbl " & Format(diem(i).my2D, mstr3))
                PrintLine(5, " \cell \qr\intbl " & Format(diem(i).mh, mstr3) & " \cell \qr\intbl " & Format(diem(i).mp2D, mstr3) & " \cell }")
            End If
        Next i

        PrintLine(5, "\intbl\row \pard {\f0\fs24")

        ProgressBar1.Value = 95

        ' Bang chieu dai canh, phuong vi va chenh cao
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 7: BẢNG CHIỀU DÀI CẠNH, PHƯƠNG VỊ VÀ CHÊNH CAO SAU BÌNH SAI"))

        PrintLine(5, "\par ")

        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ PHẲNG VN-2000," & vbTab & " ELLIPSOID : WGS-84"))
        PrintLine(5, "\par ")

        ' 2600 spans the start-point and end-point columns (1300, 2600) of the second header row,
        ' so the "Cạnh tương hỗ" heading covers both names.
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2600")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9300")


        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' The SYMBOL field draws the character after "m" in the Symbol font. The quote marks
        ' inside the field are doubled to make them literal in the string.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Cạnh tương hỗ \cell \qc\intbl Chiều dài \cell \qc\intbl mS \cell \qc\intbl ms/S \cell \qc\intbl Phương vị \cell \qc\intbl m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} " & " \cell \qc\intbl Ch.cao \cell \qc\intbl mh \cell \intbl \row }"))


        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx1300")


        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx2600")

        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx5900")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx7400")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Điểm đầu  \cell \qc\intbl \ Điểm cuối \cell \qc\intbl (m) \cell \qc\intbl (m) \cell \qc\intbl \cell \qc\intbl \'b0    '    "" " & "\cell \qc\intbl "" " & "\cell \qc\intbl (m) \cell \qc\intbl (m) \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx1300")

        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        ' Unlike the earlier tables, these extremes are not seeded from the first element.
        ' Minimums start very large and maximums at 0, so the first printed edge sets all of them,
        ' whichever edge that is.
        MinRel = 999999999999999.0#
        MinMAz = 999999999999999.0#
        MinMh = 999999999999999.0#
        MinS = 999999999999999.0#
        MaxRel = 0
        MaxMAz = 0
        MaxMh = 0
        MaxS = 0
        ' stb collects the sum of the printed plane lengths and becomes their mean after the loop.
        stb = 0
        [aS] = 0
        For i = 0 To ncanh - 1
            ' After this call, the edge's start and end points are read as diem(id) and diem(ic).
            Call dc(canh(i).dd, canh(i).dc)
            ' An edge is left out of the table, the extremes and the mean length when the squared
            ' position errors of both of its ends add up to no more than 1e-12.
            If (diem(id).mp2D * diem(id).mp2D + diem(ic).mp2D * diem(ic).mp2D) > 0.000000000001 Then
                dX1 = diem(ic).X2D - diem(id).X2D
                dY1 = diem(ic).Y2D - diem(id).Y2D
                ' S2D is the squared length. Math.Sqrt(S2D) gives the length wherever it is
                ' printed or compared.
                S2D = dX1 * dX1 + dY1 * dY1
                stb = stb + Math.Sqrt(S2D)
                ' A2D is the squared length error from the point errors: (dX²(mx1²+mx2²) +
                ' dY²(my1²+my2²)) / S². For example, dX = 300, dY = 400 and all errors 0.01 give
                ' 50/250000 = 0.0002, so mS ≈ 0.0141 m and S/mS ≈ 35355.
                A2D = dX1 * dX1 * diem(id).mx2D * diem(id).mx2D + dX1 * dX1 * diem(ic).mx2D * diem(ic).mx2D
                A2D = A2D + dY1 * dY1 * diem(id).my2D * diem(id).my2D + dY1 * dY1 * diem(ic).my2D * diem(ic).my2D
                A2D = A2D / S2D
                alfa = mdTopo.alfa(dX1, dY1)
                ' The result of mdTopo.alfa is treated as radians here and turned into decimal
                ' degrees.
                alfa = alfa * 180 / Pi
                ' Fix truncates, so the degrees, minutes and seconds are split without rounding.
                ' For example, 123.5125° gives alfa1 = 123, d = 30.75, alfa2 = 30 and Sct = 45.00.
                alfa1 = CInt(Fix(alfa))
                d = (alfa - alfa1) * 60
                alfa2 = CInt(Fix(d))
                Sct = (d - alfa2) * 60

                ' Av2D is the squared azimuth error in arc seconds. The factor 180·3600/π converts
                ' radians to seconds, and each term is a coordinate error weighted by dY² or dX²
                ' over S⁴. With dX = 300, dY = 400 and all errors 0.01, it comes to about 34.0, so
                ' mα ≈ 5.83".
                Av2D = ((180 * 60 * 60 / Math.PI) * (180 * 60 * 60 / Math.PI)) * dY1 * dY1 * diem(id).mx2D * diem(id).mx2D / (S2D * S2D)
                Av2D = Av2D + ((180 * 60 * 60 / Math.PI) * (180 * 60 * 60 / Math.PI)) * dY1 * dY1 * diem(ic).mx2D * diem(ic).mx2D / (S2D * S2D)

                Av2D = Av2D + ((180 * 60 * 60 / Math.PI) * (180 * 60 * 60 / Math.PI)) * dX1 * dX1 * diem(id).my2D * diem(id).my2D / (S2D * S2D)
                Av2D = Av2D + ((180 * 60 * 60 / Math.PI) * (180 * 60 * 60 / Math.PI)) * dX1 * dX1 * diem(ic).my2D * diem(ic).my2D / (S2D * S2D)
                ' Skipped edges print no row, so the first printed row is found from the count
                ' [aS] rather than from i = 0.
                If [aS] = 0 Then
                    Print(5, "\qc\intbl {\f0\fs24 ")
                Else
                    Print(5, "\intbl \row \pard \qc\intbl {\f0\fs24 ")
                End If
                [aS] = [aS] + 1

                Print(5, diem(id).Ten & " \cell \qc\intbl " & diem(ic).Ten & " \cell \qr\intbl " & Format(Math.Sqrt(S2D), mstr3) & " \cell \qr\intbl " & Format(Math.Sqrt(A2D), mstr3))
                ' Relative length precision, printed as 1/N with N = S/mS rounded to a whole
                ' number.
                Print(5, " \cell \qr\intbl 1/" & Format(Math.Sqrt(S2D) / Math.Sqrt(A2D), "0"))
                ' The azimuth is printed as degrees, minutes and seconds with two decimals, for
                ' example "123 30 45.00". The height difference is end minus start. Its error is
                ' the square root of the sum of both points' squared mh.
                PrintLine(5, " \cell \qr\intbl " & Format(alfa1, "#00") & " " & Format(alfa2, "00") & " " & Format(Sct, "00.00") & " \cell \qr\intbl " & Format(Math.Sqrt(Av2D), mstr2) & "\cell\qr\intbl " & Format(diem(ic).h - diem(id).h, mstr3) & "\cell\qr\intbl " & Format(Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh), mstr3) & " \cell}")

                ' MinRel holds the worst relative precision, so it is printed under "Lớn nhất" in
                ' the precision summary, and MaxRel under "Nhỏ nhất".
                If MinRel > Math.Sqrt(S2D) / Math.Sqrt(A2D) Then
                    MinRel = Math.Sqrt(S2D) / Math.Sqrt(A2D)
                    idMinRel1 = id
                    idMinRel2 = ic
                End If
                If MaxRel < Math.Sqrt(S2D) / Math.Sqrt(A2D) Then
                    MaxRel = Math.Sqrt(S2D) / Math.Sqrt(A2D)
                    idMaxRel1 = id
                    idMaxRel2 = ic
                End If

                If MaxMAz < Math.Sqrt(Av2D) Then
                    MaxMAz = Math.Sqrt(Av2D)
                    idMaxAz1 = id
                    idMaxAz2 = ic
                End If
                If MinMAz > Math.Sqrt(Av2D) Then
                    MinMAz = Math.Sqrt(Av2D)
                    idMinAz1 = id
                    idMinAz2 = ic
                End If
                If MaxMh < Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) Then
                    MaxMh = Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh)
                    idMaxMh1 = id
                    idMaxMh2 = ic
                End If
                If MinMh > Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) Then
                    MinMh = Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh)
                    idMinMh1 = id
                    idMinMh2 = ic
                End If
                If MinS > Math.Sqrt(S2D) Then
                    MinS = Math.Sqrt(S2D)
                    idMinS1 = id
                    idMinS2 = ic
                End If
                If MaxS < Math.Sqrt(S2D) Then
                    MaxS = Math.Sqrt(S2D)
                    idMaxS1 = id
                    idMaxS2 = ic
                End If
            End If
        Next i
        ' When no edge was printed, stb stays 0 rather than being divided by zero.
        If [aS] > 0 Then stb = stb / [aS]

        PrintLine(5, "\intbl\row \pard {\f0\fs24")


        ' Bang danh gia do chinh xac
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 KẾT QUẢ ĐÁNH GIÁ ĐỘ CHÍNH XÁC"))

        PrintLine(5, "\par }{\f0\fs24 ")

        ' mo is printed with three decimals after a Symbol-font field character.
        PrintLine(5, UnicodeToRTF("\par  1 . Sai số trung phương trọng số đơn vị. mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }} " & Format(mo, "0.000")))

        PrintLine(5, UnicodeToRTF("\par  2 . Sai số vị trí điểm:"))
        ' These lines use the point extremes found while writing table 6.
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Lớn nhất : (" & diem(idMax2D1).Ten & "). mp = " & Format(Max2D1, mstr3) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Nhỏ nhất : (" & diem(idMin2D1).Ten & "). mp = " & Format(Min2D1, mstr3) & "(m)."))

        PrintLine(5, UnicodeToRTF("\par  3 . Sai số trung phương tương đối chiều dài cạnh :"))
        ' The edge extremes store point indices, not edge indices, so names come from diem and are
        ' trimmed of padding.
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Lớn nhất : (" & Trim(diem(idMinRel1).Ten) & "---" & Trim(diem(idMinRel2).Ten) & "). mS/S = 1/ " & Format(MinRel, "0")))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Nhỏ nhất : (" & Trim(diem(idMaxRel1).Ten) & "---" & Trim(diem(idMaxRel2).Ten) & "). mS/S = 1/ " & Format(MaxRel, "0")))

        PrintLine(5, UnicodeToRTF("\par  4 . Sai số trung phương phương vị cạnh :"))
        ' The """" at the end writes one double quote, the seconds mark after the azimuth error.
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Lớn nhất : (" & Trim(diem(idMaxAz1).Ten) & "---" & Trim(diem(idMaxAz2).Ten) & "). m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & Format(MaxMAz, mstr2) & """"))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Nhỏ nhất : (" & Trim(diem(idMinAz1).Ten) & "---" & Trim(diem(idMinAz2).Ten) & "). m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & Format(MinMAz, mstr2) & """"))

        PrintLine(5, UnicodeToRTF("\par  5 . Sai số trung phương chênh cao :"))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Lớn nhất : (" & Trim(diem(idMaxMh1).Ten) & "---" & Trim(diem(idMaxMh2).Ten) & "). mh= " & Format(MaxMh, mstr3) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Nhỏ nhất : (" & Trim(diem(idMinMh1).Ten) & "---" & Trim(diem(idMinMh2).Ten) & "). mh= " & Format(MinMh, mstr3) & "(m)."))

        PrintLine(5, UnicodeToRTF("\par  6 . Chiều dài cạnh :"))
        ' These lines give the longest, shortest and mean plane lengths of the printed edges only.
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Lớn nhất : (" & Trim(diem(idMaxS1).Ten) & "---" & Trim(diem(idMaxS2).Ten) & "). Smax = " & Format(MaxS, mstr2) & "m"))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Nhỏ nhất : (" & Trim(diem(idMinS1).Ten) & "---" & Trim(diem(idMinS2).Ten) & "). Smin = " & Format(MinS, mstr2) & "m"))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Trung bình : Stb = " & Format(stb, mstr2) & "m"))

        PrintLine(5, "\par ---------------------------------------------------------")

        ' Days and months below 10 get a "0" prefix. For example, day 7 prints as "07".
        If Today.Day < 10 Then sDay = "0"
        If Len(Today.Day) = 3 Then sDay = ""
        If Today.Month < 10 Then sMonth = "0"
        If Len(Today.Month) = 3 Then sMonth = ""
        ' The date is today's date when the report is written.
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & sDay & Today.Day & " tháng " & sMonth & Today.Month & " năm " & Today.Year))
        PrintLine(5, UnicodeToRTF("\par        Người thực hiện đo  :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Người xử lý số liêu :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Kết quả được biên tập bằng phần mềm CalviMex"))
        PrintLine(5, "\par     ----------------------ooo0ooo -------------------------")

        ' Closes the last formatting group and the outer document group opened in the first RTF
        ' line.
        PrintLine(5, "\par}}")
        ' The file must be closed before the rich-text box reads it, because until then the
        ' written text may not be complete on disk.
        FileClose(5)
        '-------------------------------------------------------
        ' Thao tac tren Report
        sFile = PathReport
        ' sFile keeps the report path after this method ends, and the document window title shows
        ' it.
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        ' The title shows only the major and minor parts of the application version.
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        WindowState = FormWindowState.Minimized
        ' The report is written and loaded by now, so failing to open it in Word is not reported
        ' as a failed report.
        On Error Resume Next
        ' The file holds RTF under a .doc name, and choosing Yes passes its path to Process.Start.
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
            Process.Start(sFile)
        End If
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        ' Exit Sub keeps the normal path from running into the error handler below.
        Exit Sub
LoiBaoCao:
        ' Closing file number 5 here frees it for the next run. Whatever was written before the
        ' error stays in the file on disk.
        FileClose(5)
        ProgressBar1.Visible = False
        ' Err.Description carries the message of the runtime error that sent control here.
        MsgBox("Không tạo được tệp kết quả: " & Err.Description, MsgBoxStyle.Critical, "Thông báo")
    End Sub

End Class
