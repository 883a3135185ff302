' Writes the GPS network adjustment report as RTF text into a .doc file, loads it into
' frmDocument, and on request opens it in Word. One procedure writes the sections in a fixed
' order: baseline vectors with RMS and RATIO, triangle misclosures, azimuth, distance and
' height-difference adjustments, 3D Cartesian, geodetic and plane coordinates, plane edge lengths
' with propagated errors, and a closing accuracy summary. Each table loop prints its rows and
' tracks the extremes of the reported quantities at the same time; the summary lines under the
' table then print those extremes. The data come from shared arrays and counts (canh, tgiac,
' Baseline, diem), and the progress bar moves forward after each section.
Imports System.Math
Imports System.IO

Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

#Region "In kết quả bình sai ĐH-TB"
    ''' <summary>
    ''' PathReport is a folder path, and the file name is appended below. File number 5 stays in use
    ''' from FileOpen to FileClose. If that number is already open when this runs, FileOpen fails
    ''' and the sub returns after showing a message.
    ''' </summary>
    Private Sub InKQBSTBC(ByVal PathReport As String)
        ' With On Error Resume Next, a statement that raises is skipped and the next one runs. A
        ' bad array index therefore leaves a blank or stale entry in the report rather than
        ' stopping it. Err is checked only after the file open and after the final load.
        On Error Resume Next
        Dim dosg, phg As Integer
        Dim ds, so, m1, m2, ip, sai As Double
        ' The Integer variables here and on the next line hold array indexes of extreme entries.
        ' They default to 0, so an extreme that never beats its seed value points at element 0.
        ' The pt and pv indexes are reused for Tables 3.1 to 3.3.
        Dim icmax1, icmin1, icmax2, icmin2, itgmax, itgmin As Integer
        Dim ptmax1, ptmin1, pvmax1, pvmin1, idmax1, idmin1 As Integer
        Dim ratiomax1, ratiomin1, rmsmax, rmsmin, tgmin, tgmax As Double
        Dim maxr1, minr1, maxs1, mins1, maxr2, minr2 As Double
        ' These minimum and maximum values serve Table 7 and the closing accuracy summary.
        Dim minRatio, maxRatio, maxMa, minMa, maxMh, minMh, minS, maxS, nrow As Double
        ' Variables ending in D and C hold the diem indexes of the start point and end point of
        ' the edge that set each Table 7 extreme.
        Dim minRatioD, minRatioC, maxRatioD, maxRatioC, maxMaD, maxMaC, minMaD, minMaC As Integer
        Dim maxMhD, maxMhC, minMhD, minMhC, minSD, minSC, maxSD, maxSC As Integer

        Dim ct, St As String
        Dim text1, text2, DTF As String
        text1 = ""
        text2 = ""
        ' DTF prints metres to three decimals. St prints two decimals and is used for arc-second
        ' values, for the Table 7 azimuth errors and for the length summary.
        DTF = "0.000"
        ct = "0.000000"
        St = "0.00"

        ' PathReport is a folder. When it does not exist, the report goes to CalviMex under the
        ' user's Documents folder. The file name is fixed and OpenMode.Output replaces an existing
        ' file, so each run overwrites the previous report. The .doc file holds RTF text, which
        ' Word opens.
        If Not Directory.Exists(PathReport) Then PathReport = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\" & "KQBSGPS.doc" Else PathReport = PathReport & "\" & "KQBSGPS.doc"
        ' Err is cleared first, so the check that follows sees only a failure of FileOpen and not
        ' an earlier error that Resume Next swallowed.
        Err.Clear()
        FileOpen(5, PathReport, OpenMode.Output)
        ' If the file cannot be created, for example because the folder is missing or the file is
        ' locked, a message is shown, the progress bar is hidden and nothing is written.
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : ProgressBar1.Visible = False : Exit Sub
        ' The RTF header declares font f0, the page size and margins in twips, and a footer with a
        ' centred page-number field between dashes. The footer group is left open here and is
        ' closed by the "\par }" at the start of the next line.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        ' Every text line starts with "\par }" to close the group opened by the line before, then
        ' "{" to open its own. This keeps the braces balanced until the final "\par}}". Lines with
        ' Vietnamese text pass through UnicodeToRTF, while lines made only of control words are
        ' written unchanged.
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24                KẾT QUẢ BÌNH SAI LƯỚI GPS"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs24 Tên công trình : " & TenCT))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 1: BẢNG TRỊ ĐO GIA SỐ TỌA ĐỘ VÀ CÁC CHỈ TIÊU SAI SỐ"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")

        ' The header of Table 1 is two rows. \trowd starts a row definition and each \cellx gives
        ' a cell's right edge in twips. Cells with only a top border or only a bottom border make
        ' the two rows look like one tall header with spanning cells. The number of \cellx lines
        ' must equal the number of \cell markers in the text row that follows.
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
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
        ' The second header row has eight cells: it splits the edge-name heading into start and
        ' end point and adds a blank cell under RATIO.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl\cell \intbl \row}"))

        ' This is the data-row definition, with eight boxed cells. Rows in the loop emit no
        ' \trowd, so each one reuses this definition. Changing the columns means changing both
        ' this block and the cells the loop prints.
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8950")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        ' Extremes are seeded from edge 0, and the index variables start at 0, so edge 0 is
        ' reported when nothing beats it. Strict comparisons keep the earliest edge on ties. Edge
        ' 0 must exist for the seed to mean anything.
        ratiomax1 = canh(0).RATIO : ratiomin1 = canh(0).RATIO : rmsmax = canh(0).RMS : rmsmin = canh(0).RMS
        For i = 0 To ncanh - 1
            If canh(i).RATIO > ratiomax1 Then ratiomax1 = canh(i).RATIO : icmax1 = i
            If canh(i).RATIO < ratiomin1 Then ratiomin1 = canh(i).RATIO : icmin1 = i
            If canh(i).RMS > rmsmax Then rmsmax = canh(i).RMS : icmax2 = i
            If canh(i).RMS < rmsmin Then rmsmin = canh(i).RMS : icmin2 = i
            ' The first row only opens its cells. Each later row first writes "\intbl \row" to end
            ' the row before it, and the last row is ended after the loop. This way no empty row
            ' is left at the end of the table.
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            ' The "###" format prints the 1-based row number without leading zeros.
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, canh(i).dd & " \cell \qc\intbl " & canh(i).dc & " \cell \qr\intbl ")
            Print(5, Format(canh(i).DX, DTF) & " \cell \qr\intbl ")
            Print(5, Format(canh(i).DY, DTF) & " \cell \qr\intbl ")
            Print(5, Format(canh(i).DZ, DTF) & " \cell \qr\intbl ")
            Print(5, Format(canh(i).RMS, DTF) & " \cell \qr\intbl ")
            ' The closing brace ends the font group that was opened at the start of the row.
            PrintLine(5, Format(canh(i).RATIO, DTF) & " \cell}")
        Next
        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        ' The four summary lines name the edges by the indexes found in the loop and print the
        ' values with three decimals.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RMS lớn nhất: (" & canh(icmax2).dd & "--" & canh(icmax2).dc & ") = " & Format(rmsmax, DTF)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RMS nhỏ nhất: (" & canh(icmin2).dd & "--" & canh(icmin2).dc & ") = " & Format(rmsmin, DTF)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RATIO lớn nhất: (" & canh(icmax1).dd & "--" & canh(icmax1).dc & ") = " & Format(ratiomax1, DTF)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - RATIO nhỏ nhất: (" & canh(icmin1).dd & "--" & canh(icmin1).dc & ") = " & Format(ratiomin1, DTF)))
        PrintLine(5, "\par")
        ' Progress is set to fixed values as each group of tables finishes: 76 here, then 80, 83,
        ' 86, 90, 95 and finally 100.
        ProgressBar1.Value = 76

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 2: BẢNG SAI SỐ KHÉP HÌNH"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5150")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6850")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' Table 2 follows the same two-row header scheme: eight cells on top and ten below, where
        ' the triangle heading splits into three vertices.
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
        ' When the first triangle's fS is positive, its ratio seeds both extremes. Otherwise tgmax
        ' starts at 0 and tgmin at a large sentinel, so any valid ratio replaces them.
        If tgiac(0).fS > 0 Then
            tgmin = tgiac(0).SumS3D / tgiac(0).fS
        End If
        tgmax = tgmin
        If tgiac(0).fS <= 0 Then tgmin = 1000000000
        For i = 0 To ntgiac - 1
            ' Triangles with fS <= 0 are skipped when picking the extremes, so no ratio with a
            ' zero divisor enters tgmin or tgmax.
            If tgiac(i).fS > 0 Then
                ' tgmin tracks the smallest SumS3D/fS and tgmax the largest. A smaller denominator
                ' means a larger relative misclosure, so itgmin is reported as the largest and
                ' itgmax as the smallest. Example: fS = 0.02 m on [S] = 3000 m gives 1/150000.
                If tgiac(i).SumS3D / tgiac(i).fS > tgmax Then tgmax = tgiac(i).SumS3D / tgiac(i).fS : itgmax = i
                If tgiac(i).SumS3D / tgiac(i).fS < tgmin Then tgmin = tgiac(i).SumS3D / tgiac(i).fS : itgmin = i
            End If
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, tgiac(i).D1 & "\cell \qc\intbl " & tgiac(i).D2 & "\cell \qc\intbl " & tgiac(i).D3 & " \cell \qr\intbl ")
            Print(5, Format(tgiac(i).dX, DTF) & " \cell \qr\intbl " & Format(tgiac(i).dY, DTF) & " \cell \qr\intbl " & Format(tgiac(i).dZ, DTF))
            ' The relative misclosure is printed as 1/N, with N = SumS3D/fS rounded to an integer.
            ' For example, SumS3D 4500.0 m with fS 0.015 m gives 1/300000. When fS is zero or
            ' negative the cell shows dashes and no division is done.
            PrintLine(5, " \cell \qr\intbl " & Format(tgiac(i).fS, DTF) & " \cell \qr\intbl " & Format(tgiac(i).SumS3D, "0.0") & " \cell \qr\intbl " & If(tgiac(i).fS > 0, "1/" & Format(tgiac(i).SumS3D / tgiac(i).fS, "0"), "--------") & " \cell }")
        Next

        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        ' ntgiac counts every triangle, including those that have no ratio.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 Tổng số tam giác: " & ntgiac))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Sai số khép tương đối tam giác lớn nhất: (" & tgiac(itgmin).D1 & "--" & tgiac(itgmin).D2 & "--" & tgiac(itgmin).D3 & ") = 1/" & Format(tgmin, "0")))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Sai số khép tương đối tam giác nhỏ nhất: (" & tgiac(itgmax).D1 & "--" & tgiac(itgmax).D2 & "--" & tgiac(itgmax).D3 & ") = 1/" & Format(tgmax, "0")))
        PrintLine(5, "\par")
        ProgressBar1.Value = 80

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 3.1: BẢNG TRỊ ĐO, SỐ HIỆU CHỈNH VÀ TRỊ BÌNH SAI GÓC PHƯƠNG VỊ"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ TRẮC ĐỊA                           ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrt\brdrs\cellx7000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' Tables 3.1 to 3.3 share this six-cell top header and seven-cell second header; only the
        ' unit captions differ.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl Trị đo\cell \qc\intbl Sai số đo\cell \qc\intbl Hiệu chỉnh\cell \qc\intbl Trị bình sai\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrb\brdrs\cellx3800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrb\brdrs\cellx7000")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl  ( °   '   "" ) \cell \qc\intbl ( "" )\cell \qc\intbl ( "" )\cell \qc\intbl ( °   '   "" )\cell \intbl \row}"))

        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")

        ' Corrections are ranked by absolute value, so a -2.10" correction outranks +1.50", but
        ' the summary below prints the signed value. The standard errors mAz are ranked as they
        ' are.
        maxr1 = Abs(Baseline(0).dAz) : minr1 = maxr1 : ptmax1 = 0 : maxs1 = Baseline(0).mAz : mins1 = maxs1 : ptmin1 = 0
        For i = 0 To nBaselines - 1
            If Abs(Baseline(i).dAz) > maxr1 Then maxr1 = Abs(Baseline(i).dAz) : ptmax1 = i
            If Abs(Baseline(i).dAz) < minr1 Then minr1 = Abs(Baseline(i).dAz) : ptmin1 = i
            If Baseline(i).mAz > maxs1 Then maxs1 = Baseline(i).mAz : pvmax1 = i
            If Baseline(i).mAz < mins1 Then mins1 = Baseline(i).mAz : pvmin1 = i

            ' Converts the measured azimuth Az from decimal degrees into degrees, minutes and
            ' seconds, truncating with Fix. For example, 45.5125 gives dosg 45; 0.5125*60 = 30.75
            ' gives phg 30; then 0.75*60 = 45.00 seconds.
            sai = Baseline(i).Az
            dosg = Fix(sai)
            phg = Fix((sai - dosg) * 60)
            ip = (((sai - dosg) * 60) - phg) * 60
            text1 = Format(dosg, "00") & "° " & Format(phg, "00") & "' " & Format(ip, "00.00""")

            ' dAz is in arc-seconds, so dividing by 3600 turns it into degrees before it is added
            ' to Az. For example, dAz = 1.8 adds 0.0005 degrees. The adjusted azimuth then goes
            ' through the same conversion.
            sai = Baseline(i).Az + Baseline(i).dAz / 3600
            dosg = Fix(sai)
            phg = Fix((sai - dosg) * 60)
            ip = (((sai - dosg) * 60) - phg) * 60
            text2 = Format(dosg, "00") & "° " & Format(phg, "00") & "' " & Format(ip, "00.00""")

            ' Rows open the same way as in Table 1: from the second row on, the previous row is
            ' ended first.
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, Baseline(i).dd & " \cell \qc\intbl " & Baseline(i).dc & " \cell \qr\intbl ")
            Print(5, text1 & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).mAz, St) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).dAz, St) & " \cell \qr\intbl ")
            Print(5, text2 & " \cell}")
        Next

        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        ' The correction lines print the signed dAz of the chosen baseline. The standard-error
        ' lines print the tracked mAz values. A double quote is appended as the seconds mark.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh phương vị lớn nhất: (" & Baseline(ptmax1).dd & "--" & Baseline(ptmax1).dc & ") = " & Format(Baseline(ptmax1).dAz, St) & """"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh phương vị nhỏ nhất: (" & Baseline(ptmin1).dd & "--" & Baseline(ptmin1).dc & ") = " & Format(Baseline(ptmin1).dAz, St) & """"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP phương vị lớn nhất: (" & Baseline(pvmax1).dd & "--" & Baseline(pvmax1).dc & ") = " & Format(maxs1, St) & """"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP phương vị nhỏ nhất:  (" & Baseline(pvmin1).dd & "--" & Baseline(pvmin1).dc & ") = " & Format(mins1, St) & """"))
        PrintLine(5, "\par")

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 3.2: BẢNG TRỊ ĐO, SỐ HIỆU CHỈNH VÀ TRỊ BÌNH SAI CẠNH"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ TRẮC ĐỊA                           ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrt\brdrs\cellx7000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl Trị đo\cell \qc\intbl Sai số đo\cell \qc\intbl Hiệu chỉnh\cell \qc\intbl Trị bình sai\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrb\brdrs\cellx3800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrb\brdrs\cellx7000")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl  ( m ) \cell \qc\intbl ( m )\cell \qc\intbl ( m )\cell \qc\intbl ( m )\cell \intbl \row}"))

        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")

        ' Ranking works as in the azimuth table but uses the distance correction dDi and its
        ' standard error mDi, all in metres. Every index is reset to 0 before the loop.
        maxr1 = Abs(Baseline(0).dDi) : minr1 = maxr1 : ptmax1 = 0 : maxs1 = Baseline(0).mDi : mins1 = maxs1 : ptmin1 = 0 : pvmax1 = 0 : pvmin1 = 0
        For i = 0 To nBaselines - 1
            If Abs(Baseline(i).dDi) > maxr1 Then maxr1 = Abs(Baseline(i).dDi) : ptmax1 = i
            If Abs(Baseline(i).dDi) < minr1 Then minr1 = Abs(Baseline(i).dDi) : ptmin1 = i
            If Baseline(i).mDi > maxs1 Then maxs1 = Baseline(i).mDi : pvmax1 = i
            If Baseline(i).mDi < mins1 Then mins1 = Baseline(i).mDi : pvmin1 = i
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, Baseline(i).dd & " \cell \qc\intbl " & Baseline(i).dc & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).Di, DTF) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).mDi, DTF) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).dDi, DTF) & " \cell \qr\intbl ")
            ' The adjusted distance is the measured value plus its correction. For example, Di
            ' 1234.567 m with dDi -0.004 m prints 1234.563.
            Print(5, Format(Baseline(i).Di + Baseline(i).dDi, DTF) & " \cell}")
        Next

        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh cạnh lớn nhất: (" & Baseline(ptmax1).dd & "--" & Baseline(ptmax1).dc & ") = " & Format(Baseline(ptmax1).dDi, DTF) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh cạnh nhỏ nhất: (" & Baseline(ptmin1).dd & "--" & Baseline(ptmin1).dc & ") = " & Format(Baseline(ptmin1).dDi, DTF) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP cạnh lớn nhất: (" & Baseline(pvmax1).dd & "--" & Baseline(pvmax1).dc & ") = " & Format(maxs1, DTF) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP cạnh nhỏ nhất:  (" & Baseline(pvmin1).dd & "--" & Baseline(pvmin1).dc & ") = " & Format(mins1, DTF) & "m"))
        PrintLine(5, "\par")

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 3.3: BẢNG TRỊ ĐO, SỐ HIỆU CHỈNH VÀ TRỊ BÌNH SAI CHÊNH CAO"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ TRẮC ĐỊA                           ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrt\brdrs\cellx7000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh cạnh \cell \qc\intbl Trị đo\cell \qc\intbl Sai số đo\cell \qc\intbl Hiệu chỉnh\cell \qc\intbl Trị bình sai\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrb\brdrs\cellx3800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrb\brdrs\cellx7000")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT\cell \qc\intbl Điểm đầu \cell \qc\intbl Điểm cuối \cell \qc\intbl  ( m ) \cell \qc\intbl ( m )\cell \qc\intbl ( m )\cell \qc\intbl ( m )\cell \intbl \row}"))

        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")

        ' Height differences follow the same scheme, using dHt for the corrections and mHt for the
        ' standard errors.
        maxr1 = Abs(Baseline(0).dHt) : ptmax1 = 0 : minr1 = maxr1 : maxs1 = Baseline(0).mHt : mins1 = maxs1 : ptmin1 = 0 : pvmax1 = 0 : pvmin1 = 0
        For i = 0 To nBaselines - 1
            If Abs(Baseline(i).dHt) > maxr1 Then maxr1 = Abs(Baseline(i).dHt) : ptmax1 = i
            If Abs(Baseline(i).dHt) < minr1 Then minr1 = Abs(Baseline(i).dHt) : ptmin1 = i
            If Baseline(i).mHt > maxs1 Then maxs1 = Baseline(i).mHt : pvmax1 = i
            If Baseline(i).mHt < mins1 Then mins1 = Baseline(i).mHt : pvmin1 = i
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, Baseline(i).dd & " \cell \qc\intbl " & Baseline(i).dc & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).Ht, DTF) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).mHt, DTF) & " \cell \qr\intbl ")
            Print(5, Format(Baseline(i).dHt, DTF) & " \cell \qr\intbl ")
            ' The adjusted height difference is Ht + dHt.
            Print(5, Format(Baseline(i).Ht + Baseline(i).dHt, DTF) & " \cell}")
        Next
        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh chênh cao lớn nhất: (" & Baseline(ptmax1).dd & "--" & Baseline(ptmax1).dc & ") = " & Format(Baseline(ptmax1).dHt, DTF) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - Số hiệu chỉnh chênh cao nhỏ nhất: (" & Baseline(ptmin1).dd & "--" & Baseline(ptmin1).dc & ") = " & Format(Baseline(ptmin1).dHt, DTF) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP chênh cao lớn nhất: (" & Baseline(pvmax1).dd & "--" & Baseline(pvmax1).dc & ") = " & Format(maxs1, DTF) & "m"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 - SSTP chênh cao nhỏ nhất:  (" & Baseline(pvmin1).dd & "--" & Baseline(pvmin1).dc & ") = " & Format(mins1, DTF) & "m"))
        PrintLine(5, "\par")
        ProgressBar1.Value = 83

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 4: BẢNG TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN SAU BÌNH SAI"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN WGS84      ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        ' Table 4 has a single header row, and the data rows reuse the same five-cell definition.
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
        ' Prints one row per point with the adjusted X3D, Y3D and Z3D in metres.
        For i = 0 To ndiem - 1
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            Print(5, Format(i + 1, "###"))
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & Format(diem(i).X3D, DTF) & " \cell  \qr\intbl " & Format(diem(i).Y3D, DTF) & " \cell  \qr\intbl " & Format(diem(i).Z3D, DTF))
            PrintLine(5, " \cell }")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs24 ")
        ProgressBar1.Value = 86

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 5: BẢNG TỌA ĐỘ TRẮC ĐỊA SAU BÌNH SAI"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ TRẮC ĐỊA VN2000                     ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 STT \cell \qc\intbl Tên điểm\cell \qc\intbl B(\'b0    '    "")\cell \qc\intbl L(\'b0    '    "")\cell \qc\intbl H(m)\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
        For i = 0 To ndiem - 1
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            Print(5, Format(i + 1, "###"))                                                    'STT
            ' B and L are written as stored, with no Format call, so the angle text is whatever
            ' those fields hold. Only H2D is formatted.
            Print(5, " \cell \qc\intbl " & diem(i).Ten & " \cell \qr\intbl " & diem(i).B & " \cell  \qr\intbl " & diem(i).L & " \cell  \qr\intbl " & Format(diem(i).H2D, DTF))
            PrintLine(5, " \cell }")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs24 ")
        ProgressBar1.Value = 90

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 6: BẢNG KẾT QUẢ TỌA ĐỘ PHẲNG VÀ ĐỘ CAO SAU BÌNH SAI"))
        PrintLine(5, "\par")

        ' Zone is inserted into the heading unchanged. Chr(9) adds a tab before the meridian text.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ PHẲNG VN-2000" & Chr(9) & "KINH TUYẾN TRỤC : " & Zone & "  ELLIPSOID : WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6450")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ \cell \qc\intbl Độ cao \cell \qc\intbl Sai số vị trí điểm \cell \intbl\row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        ' The second header row splits the coordinate heading into X and Y, and the error heading
        ' into mx, my, mh and mp. This gives nine columns, matching the data rows.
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
        ' These track the extremes of point position error. The minimum ignores points with mp2D =
        ' 0, which are printed with dashes. If point 0 has no error, the minimum starts from a
        ' large sentinel so that the first positive value replaces it.
        maxr2 = diem(0).mp2D : If maxr2 > 0 Then minr2 = maxr2 Else minr2 = 1000000000
        For i = 0 To ndiem - 1
            If diem(i).mp2D > maxr2 Then maxr2 = diem(i).mp2D : idmax1 = i
            If diem(i).mp2D > 0 And diem(i).mp2D < minr2 Then minr2 = diem(i).mp2D : idmin1 = i
            If i = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            Print(5, Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, diem(i).Ten & "\cell \qc\intbl " & Format(diem(i).X2D, DTF) & "\cell \qc\intbl " & Format(diem(i).Y2D, DTF) & " \cell \qr\intbl " & Format(diem(i).h, DTF))
            ' A point with mp2D = 0 gets dashes for mx, my and mp. Its mh is still printed when
            ' nonzero; otherwise that cell shows dashes too.
            If diem(i).mp2D = 0 Then
                Print(5, " \cell \qr\intbl ------- \cell \qr\intbl -------")
                If diem(i).mh = 0 Then
                    PrintLine(5, " \cell \qr\intbl ------- \cell \qr\intbl ------- \cell }")
                Else
                    PrintLine(5, " \cell \qr\intbl " & Format(diem(i).mh, DTF) & " \cell \qr\intbl ------- \cell }")
                End If
            Else
                ' Points that have a position error print all four error components.
                Print(5, " \cell \qr\intbl " & Format(diem(i).mx2D, DTF) & " \cell \qr\intbl " & Format(diem(i).my2D, DTF))
                PrintLine(5, " \cell \qr\intbl " & Format(diem(i).mh, DTF) & " \cell \qr\intbl " & Format(diem(i).mp2D, DTF) & " \cell }")
            End If
        Next        'i
        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        ProgressBar1.Value = 95

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 BẢNG 7: BẢNG CHIỀU DÀI CẠNH, PHƯƠNG VỊ VÀ CHÊNH CAO SAU BÌNH SAI"))
        PrintLine(5, "\par ")
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs24 HỆ TỌA ĐỘ PHẲNG VN-2000," & Chr(9) & " ELLIPSOID : WGS-84"))
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' The azimuth-error column heading is "m" followed by an RTF SYMBOL field that draws a
        ' character from the Symbol font. The same field appears again in the summary.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Cạnh tương hỗ \cell \qc\intbl Chiều dài \cell \qc\intbl mS \cell \qc\intbl ms/S \cell \qc\intbl Phương vị \cell \qc\intbl m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}}  \cell \qc\intbl Ch.cao \cell \qc\intbl mh \cell \intbl \row }"))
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
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Điểm đầu  \cell \qc\intbl \ Điểm cuối \cell \qc\intbl (m) \cell \qc\intbl (m) \cell \qc\intbl \cell \qc\intbl \'b0    '    "" \cell \qc\intbl "" \cell \qc\intbl (m) \cell \qc\intbl (m) \cell \intbl \row }"))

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
        ' Minimums start at a large sentinel and maximums at 0, so the first printed edge sets
        ' every extreme. stb sums the edge lengths and nrow counts the printed rows.
        minRatio = 999999999999999.0# : minMa = 999999999999999.0# : minMh = 999999999999999.0# : minS = 999999999999999.0#
        maxRatio = 0 : maxMa = 0 : maxMh = 0 : maxS = 0 : stb = 0 : nrow = 0
        For i = 0 To ncanh - 1
            ' After this call, the loop uses id and ic as the diem indexes of the edge's start
            ' point and end point.
            Call dc(canh(i).dd, canh(i).dc)
            ' An edge is skipped when both endpoints have zero position error, because it would
            ' give so = 0 and an infinite ratio. The test compares the sum of squared errors
            ' against 1e-12.
            If diem(id).mp2D * diem(id).mp2D + diem(ic).mp2D * diem(ic).mp2D > 10 ^ -12 Then
                ' m1 and m2 are the differences in plane coordinates, and sai is the squared
                ' length S^2.
                m1 = diem(ic).X2D - diem(id).X2D : m2 = diem(ic).Y2D - diem(id).Y2D
                sai = m1 * m1 + m2 * m2
                stb = stb + Sqrt(sai)
                ' Propagates the point errors into the length: mS^2 = (dX^2(mx1^2+mx2^2) +
                ' dY^2(my1^2+my2^2)) / S^2. For example, dX 300, dY 400 and S 500 with every error
                ' 0.01 m give so = 50/250000 = 0.0002. That makes mS = 0.0141 m, printed as mS/S =
                ' 1/35355.
                so = m1 * m1 * diem(id).mx2D * diem(id).mx2D + m1 * m1 * diem(ic).mx2D * diem(ic).mx2D
                so = so + m2 * m2 * diem(id).my2D * diem(id).my2D + m2 * m2 * diem(ic).my2D * diem(ic).my2D
                so = so / sai
                Dim az As Double
                ' The result of alfa is multiplied by 180/Pi, so it is treated as radians. It is
                ' then split into degrees, minutes and seconds with Fix, as in Table 3.1.
                az = alfa(m1, m2) : az = az * 180 / Pi : dosg = Fix(az) : phg = Fix((az - dosg) * 60) : ip = (((az - dosg) * 60) - phg) * 60
                ' Computes the azimuth error as ds = K(dY^2(mx1^2+mx2^2) + dX^2(my1^2+my2^2)) /
                ' S^4, where K is the constant shown. Sqrt(ds) is printed with two decimals in the
                ' seconds column.
                ds = 42545170296.152466 * m2 * m2 * diem(id).mx2D * diem(id).mx2D / (sai * sai) + 42545170296.152466 * m2 * m2 * diem(ic).mx2D * diem(ic).mx2D / (sai * sai)
                ds = ds + 42545170296.152466 * m1 * m1 * diem(id).my2D * diem(id).my2D / (sai * sai) + 42545170296.152466 * m1 * m1 * diem(ic).my2D * diem(ic).my2D / (sai * sai)
                ' The check uses nrow rather than i to decide whether a previous row must be
                ' ended, because skipped edges mean the first printed row may not be edge 0.
                If nrow = 0 Then Print(5, "\qc\intbl {\f0\fs24 ") Else Print(5, "\intbl \row \pard \qc\intbl {\f0\fs24 ")
                nrow = nrow + 1
                Print(5, diem(id).Ten & " \cell \qc\intbl " & diem(ic).Ten & " \cell \qr\intbl " & Format(Sqrt(sai), DTF) & " \cell \qr\intbl " & Format(Sqrt(so), DTF))
                Print(5, " \cell \qr\intbl 1/" & Format(Sqrt(sai) / Sqrt(so), "0"))
                ' The height difference is h at the end point minus h at the start point. Its
                ' error is the root of the sum of the squared mh values of the two points; for
                ' example, 0.03 and 0.04 give 0.05.
                PrintLine(5, " \cell \qr\intbl " & Format(dosg, "#00") & " " & Format(phg, "00") & " " & Format(ip, "00.00") & " \cell \qr\intbl " & Format(Sqrt(ds), St) & "\cell\qr\intbl " & Format(diem(ic).h - diem(id).h, DTF) & "\cell\qr\intbl " & Format(Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh), DTF) & " \cell}")

                ' As with triangles, the smallest N in 1/N is the largest relative error. minRatio
                ' therefore feeds the summary's largest-error line and maxRatio its smallest-error
                ' line.
                If minRatio > Sqrt(sai) / Sqrt(so) Then minRatio = Sqrt(sai) / Sqrt(so) : minRatioD = id : minRatioC = ic
                If maxRatio < Sqrt(sai) / Sqrt(so) Then maxRatio = Sqrt(sai) / Sqrt(so) : maxRatioD = id : maxRatioC = ic
                If maxMa < Sqrt(ds) Then maxMa = Sqrt(ds) : maxMaD = id : maxMaC = ic
                If minMa > Sqrt(ds) Then minMa = Sqrt(ds) : minMaD = id : minMaC = ic

                ' The combined height error is recomputed for each comparison with the same
                ' expression used in the printed cell, so the extremes match the table.
                If maxMh < Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) Then maxMh = Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) : maxMhD = id : maxMhC = ic
                If minMh > Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) Then minMh = Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) : minMhD = id : minMhC = ic

                If minS > Sqrt(sai) Then minS = Sqrt(sai) : minSD = id : minSC = ic
                If maxS < Sqrt(sai) Then maxS = Sqrt(sai) : maxSD = id : maxSC = ic
            End If
        Next
        ' Averages over the printed edges only. The guard prevents division when every edge was
        ' skipped.
        If nrow > 0 Then stb = stb / nrow
        PrintLine(5, "\intbl\row \pard {\f0\fs24")

        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs24 KẾT QUẢ ĐÁNH GIÁ ĐỘ CHÍNH XÁC"))
        PrintLine(5, "\par }{\f0\fs24 ")
        ' mo is printed to three decimals after a Symbol-font field. Its value is set outside this
        ' procedure.
        PrintLine(5, UnicodeToRTF("\par  1 . Sai số trung phương trọng số đơn vị. mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }} " & Format(mo, "0.000")))
        PrintLine(5, UnicodeToRTF("\par  2 . Sai số vị trí điểm:"))
        ' idmax1 and idmin1 start at 0, so point 0 is named when no later point beats the seed.
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Lớn nhất : (" & diem(idmax1).Ten & "). mp = " & Format(maxr2, DTF) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Nhỏ nhất : (" & diem(idmin1).Ten & "). mp = " & Format(minr2, DTF) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par  3 . Sai số trung phương tương đối chiều dài cạnh :"))
        ' Point names are trimmed before being joined with dashes. The ratio extremes are printed
        ' as 1/N, rounded to an integer.
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Lớn nhất : (" & Trim$(diem(minRatioD).Ten) & "---" & Trim$(diem(minRatioC).Ten) & "). mS/S = 1/ " & Format(minRatio, "0")))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Nhỏ nhất : (" & Trim$(diem(maxRatioD).Ten) & "---" & Trim$(diem(maxRatioC).Ten) & "). mS/S = 1/ " & Format(maxRatio, "0")))
        PrintLine(5, UnicodeToRTF("\par  4 . Sai số trung phương phương vị cạnh :"))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Lớn nhất : (" & Trim$(diem(maxMaD).Ten) & "---" & Trim$(diem(maxMaC).Ten) & "). m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & Format(maxMa, St) & """"))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Nhỏ nhất : (" & Trim$(diem(minMaD).Ten) & "---" & Trim$(diem(minMaC).Ten) & "). m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & Format(minMa, St) & """"))
        PrintLine(5, UnicodeToRTF("\par  5 . Sai số trung phương chênh cao :"))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Lớn nhất : (" & Trim$(diem(maxMhD).Ten) & "---" & Trim$(diem(maxMhC).Ten) & "). mh= " & Format(maxMh, DTF) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Nhỏ nhất : (" & Trim$(diem(minMhD).Ten) & "---" & Trim$(diem(minMhC).Ten) & "). mh= " & Format(minMh, DTF) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par  6 . Chiều dài cạnh :"))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Lớn nhất : (" & Trim(diem(maxSD).Ten) & "---" & Trim(diem(maxSC).Ten) & "). Smax = " & Format(maxS, St) & "m"))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Nhỏ nhất : (" & Trim(diem(minSD).Ten) & "---" & Trim(diem(minSC).Ten) & "). Smin = " & Format(minS, St) & "m"))
        PrintLine(5, UnicodeToRTF("\par" & Chr(9) & Chr(9) & Chr(9) & "Trung bình : Stb = " & Format(stb, St) & "m"))
        PrintLine(5, "\par ---------------------------------------------------------")
        ' The sign-off date uses today's day, month and year from the local clock, without zero
        ' padding.
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & Today.Day & " tháng " & Today.Month & " năm " & Today.Year))
        PrintLine(5, UnicodeToRTF("\par        Người thực hiện đo  :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Người xử lý số liêu :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Kết quả được biên tập bằng phần mềm CalviMex"))
        PrintLine(5, "\par     ----------------------ooo0ooo -------------------------")
        ' Closes the last open group and the document group opened by "{\rtf".
        PrintLine(5, "\par}}")
        ' The file is closed before loading so that all written text is flushed and file number 5
        ' is released.
        FileClose(5)
        sFile = PathReport
        ' Err is cleared again, so the check after LoadFile reports only a load failure. On
        ' failure a message is shown, but the sub still continues.
        Err.Clear()
        ' LoadFile in RichText mode parses the file as RTF into the rich text box on frmDocument.
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo")
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Me.WindowState = FormWindowState.Minimized
        ' Answering Yes passes the path to Process.Start, which opens the file in the program
        ' associated with .doc files.
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then Process.Start(sFile)
        ' Progress reaches 100 and the bar is hidden whether or not the load succeeded.
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
    End Sub
#End Region
End Class
