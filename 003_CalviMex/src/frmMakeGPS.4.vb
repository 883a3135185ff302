' Produces a GPS network adjustment report as raw RTF, written line by line to a fixed file under
' the user's Documents folder. It then loads that file into frmDocument and can pass it to the
' program registered for .doc files. InKQBS reads the shared arrays Baseline, tgiac, diem and canh
' with their counts nBaselines, ntgiac, ndiem and ncanh. For each table it writes the header rows,
' then one row per element while tracking extreme values, then short summary lines naming the
' extreme elements. Control runs strictly top to bottom, with ProgressBar1 advanced after each
' table and an error handler that closes the file; Option Strict Off lets Fix results go into
' Integer variables and numbers be concatenated into strings without explicit conversions.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmMakeGPS
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes the GPS adjustment report as RTF text into MyDocuments\CalviMex\KQBSGPS.doc, shows it
    ''' in frmDocument and offers to open it in Word. Element 0 of Baseline, tgiac and diem is read
    ''' before their loops, so each of these arrays must hold at least one entry.
    ''' </summary>
    Private Sub InKQBS()
        ' Any runtime error jumps to the handler at the end, which closes the file and reports it,
        ' so a partly written file is not loaded or shown.
        On Error GoTo InKQBSError
        Dim dX, dY As Double
        Dim Sxy, afa, SSTP As Double
        Dim T, T2, H, Sxym As Double
        Dim Sxydm, smaxD, smin, smisc As Double
        Dim mp2Dmin, ms2D As Double
        Dim mp2Dmax As Double
        Dim stb As Double
        Dim tam As Double
        Dim dd, dc As Integer
        Dim dbie3 As Double
        Dim SSTPS2, SSTPC2 As Double
        Dim f1ts, f2ts, f1tc, f2tc As Integer
        Dim S3Dmin As Double
        Dim f1max, f1min As Integer
        Dim f3min, f1sxy, f2sxy As Integer
        Dim S3Dtb As Double
        Dim smisD As Double
        Dim f1ma, f2ma, f1sstp, f2sstp As Integer
        Dim smaxSTP As Double
        Dim smisSTP As Double
        Dim f1smin, f2smin, f3smin, f3smax, fSmin As Integer
        Dim smaxC3D As Double
        Dim smaxC3DT As Double
        Dim Ratio_Min, RMS_Max As Double
        ' The index variables (fmax, f1max, fmpmax and the rest) are Integer locals that start at
        ' 0 and change only when a strictly better value appears. So when element 0 itself holds
        ' the extreme, or no element qualifies, the summary lines name element 0.
        Dim fmax, fmin, fmSmax, fmSmin As Integer
        Dim fmpmax, fmpmin, fsstp, f2min As Integer
        Dim fdmin, fcmin, fdmax, fcmax As Integer
        Dim cTHD, cTKD As String
        Dim crms, cduongcap, ctoado As String
        cTHD = ""
        cTKD = ""
        ' cduongcap gives three decimals for lengths, coordinates and errors, and crms gives two
        ' decimals for azimuth errors and the summary lengths. cTKD and cTHD hold an optional
        ' leading zero for the day and month, and are set near the end.
        cduongcap = "0.000"
        ctoado = "0.000000"
        crms = "0.00"

        ' File number 5 is used for every write below and is released at FileClose. Output mode
        ' replaces any earlier report, and the CalviMex folder must already exist because FileOpen
        ' does not create it.
        FileOpen(5, Environment.GetFolderPath( _
        Environment.SpecialFolder.MyDocuments) & "\CalviMex\" & "KQBSGPS" & ".doc", OpenMode.Output)
        ' This is the document header: one font entry, page width, height and margins in twips,
        ' and a centred footer with a PAGE field. The footer group is left open here and is closed
        ' by the "\par }" that starts the next line. That pattern repeats: most heading lines
        ' begin with "\par }" to close the group opened by the line before, then open a new one,
        ' so dropping or reordering such lines unbalances the braces.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " & "\paperw11907\paperh16840" & "\margl1418\margr1021\margt1134\margb1134" _
        & " {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        ' Lines carrying Vietnamese text pass through UnicodeToRTF before they are written, while
        ' lines made only of RTF control words are written as they are.
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24                KẾT QUẢ BÌNH SAI LƯỚI GPS"))
        PrintLine(5, "\par }" & "{")
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\i\f0\fs24 Tên công trình : "))
        PrintLine(5, "\par }" & "{")
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 BẢNG 1: BẢNG TRỊ ĐO GIA SỐ TỌA ĐỘ VÀ CÁC CHỈ TIÊU SAI SỐ"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                " & "ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        ' Each table is built from \trowd row definitions. The \cellx values are the right edges
        ' of the cells in twips, and the \clbrdr words choose which sides get a border. The two
        ' header rows use different cell counts, so one heading can span the start and end point
        ' columns below it.
        PrintLine(5, "\par }" & "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\cellx3900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\cellx6700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8100")
        PrintLine(5, "\clbrdrt\brdrs\cellx8950")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' The first header row has seven cells, so "Tên đỉnh cạnh" covers the span that the next
        ' row splits into start and end point.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh cạnh " & "\cell \qc\intbl DX\cell \qc\intbl DY " _
        & "\cell \qc\intbl DZ \cell \qc\intbl RMS \cell \qc\intbl RATIO " _
        & "\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrb\brdrs\cellx3900")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrb\brdrs\cellx6700")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8100")
        PrintLine(5, "\clbrdrb\brdrs\cellx8950")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT" & "\cell \qc\intbl Điểm đầu " & "\cell \qc\intbl Điểm cuối " & "\cell \qc\intbl (m)" _
        & "\cell \qc\intbl (m)\cell \qc\intbl (m)" _
        & "\cell \qc\intbl (m)\cell \qc\intbl" _
        & "\cell \intbl \row}"))
        ' This third definition has no text row of its own. The data rows written in the loop
        ' carry no \trowd, so RTF lays them out with this last definition. Each data row must
        ' therefore end with exactly as many \cell marks as there are \cellx entries here, eight.
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8950")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        'Chi so RATIO va  RMS max----------------------------------------
        RMS_Max = Baseline(0).RATIO
        Ratio_Min = Baseline(0).RATIO

        smaxC3D = Baseline(0).RMS
        smin = Baseline(0).RMS

        For i = 0 To nBaselines - 1
            If Baseline(i).RATIO > RMS_Max Then
                RMS_Max = Baseline(i).RATIO
                fmax = i
            End If
            If Baseline(i).RATIO < Ratio_Min Then
                Ratio_Min = Baseline(i).RATIO
                fmin = i
            End If

            If Baseline(i).RMS > smaxC3D Then
                smaxC3D = Baseline(i).RMS
                fmSmax = i
            End If
            If Baseline(i).RMS < smin Then
                smin = Baseline(i).RMS
                fmSmin = i
            End If

            ' Each row is closed by the next row's "\intbl \row" prefix rather than by its own
            ' text, so the first row leaves that prefix out. The last row written is closed by the
            ' "\intbl\row \pard" after the loop. Every table below uses the same pattern.
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If
            Print(5, Format(i + 1, "###") & " \cell " _
            & "\qc\intbl ")
            ' Here dd and dc are the baseline's own start and end point fields, written as they
            ' stand into the two name cells.
            Print(5, Baseline(i).dd & " \cell " _
            & "\qc\intbl " & Baseline(i).dc & " \cell " _
            & "\qr\intbl ")
            Print(5, Format(Baseline(i).DX, cduongcap) & " \cell " _
            & "\qr\intbl ")
            Print(5, Format(Baseline(i).DY, cduongcap) & " \cell " _
            & "\qr\intbl ")
            Print(5, Format(Baseline(i).DZ, cduongcap) & " \cell " _
            & "\qr\intbl ")
            Print(5, Format(Baseline(i).RMS, cduongcap) & " \cell " _
            & "\qr\intbl ")
            ' RATIO is printed with the same three-decimal format as the lengths. The closing
            ' brace ends the font group opened at the start of the row.
            PrintLine(5, Format(Baseline(i).RATIO, cduongcap) & " \cell}")
        Next i
        ' "\pard" ends table mode, so the summary lines that follow are ordinary paragraphs.
        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        ' The four summary lines reuse the indices found in the loop. For RMS values 0.012, 0.008
        ' and 0.020 in elements 0 to 2, fmSmax ends at 2 and fmSmin at 1. The lines then name the
        ' end points of those baselines with 0.020 and 0.008.
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - RMS lớn nhất: " _
         & "(" & Baseline(fmSmax).dd & "--" & Baseline(fmSmax).dc & ") = " & Format(smaxC3D, cduongcap)))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - RMS nhỏ nhất: " _
            & "(" & Baseline(fmSmin).dd & "--" & Baseline(fmSmin).dc & ") = " & Format(smin, cduongcap)))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - RATIO lớn nhất: " _
        & "(" & Baseline(fmax).dd & "--" & Baseline(fmax).dc & ") = " & Format(RMS_Max, cduongcap)))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - RATIO nhỏ nhất: " _
        & "(" & Baseline(fmin).dd & "--" & Baseline(fmin).dc & ") = " & Format(Ratio_Min, cduongcap)))

        PrintLine(5, "\par")
        ' ProgressBar1.Value throws ArgumentOutOfRangeException when set outside Minimum to
        ' Maximum, and that exception would land in the error handler. The bar's range must
        ' therefore cover the values 76 to 100 used in this method.
        ProgressBar1.Value = 76
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 BẢNG 2: BẢNG SAI SỐ KHÉP HÌNH"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                " & "ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }" & "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5150")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6850")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' Table 2 lists triangles: three vertex names, the closure components, fS, [S], and the
        ' relative closure expressed as fS/[S].
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số \cell \qc\intbl Tên đỉnh tam giác" & " \cell \qc\intbl dX " & "\cell \qc\intbl dY " _
        & "\cell \qc\intbl dZ " & "\cell \qc\intbl fS" & "\cell \qc\intbl [S] " _
        & "\cell \qc\intbl fS/[S]" & "\cell \intbl\row }"))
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
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT " & "\cell \qc\intbl Đỉnh 1" _
        & "\cell \qc\intbl Đỉnh 2" _
        & "\cell \qc\intbl Đỉnh 3 " _
        & "\cell \qc\intbl (m) " _
        & "\cell \qc\intbl (m) " _
        & "\cell \qc\intbl (m)" _
        & "\cell \qc\intbl (m)" _
        & "\cell \qc\intbl (m)" _
        & "\cell \qc\intbl " _
        & "\cell \intbl\row }"))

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
        ' S3Dtb ends as the smallest SumS3D/fS and smisD as the largest, counting only triangles
        ' with fS above zero. When triangle 0 has a positive fS, both start at its ratio.
        ' Otherwise smisD starts at the Double default 0 and S3Dtb at 999999999999999, so any
        ' positive ratio replaces both.
        If tgiac(0).fS > 0 Then S3Dtb = tgiac(0).SumS3D / tgiac(0).fS
        smisD = S3Dtb
        If tgiac(0).fS <= 0 Then S3Dtb = 999999999999999.0
        For i = 0 To ntgiac - 1
            If tgiac(i).fS > 0 Then
                ' A larger SumS3D/fS means a smaller relative closure error. So f3smin indexes the
                ' largest ratio, and f3smax indexes the smallest, which is reported as the largest
                ' relative error.
                If tgiac(i).SumS3D / tgiac(i).fS > smisD Then
                    smisD = tgiac(i).SumS3D / tgiac(i).fS
                    f3smin = i
                End If
                If tgiac(i).SumS3D / tgiac(i).fS < S3Dtb Then
                    S3Dtb = tgiac(i).SumS3D / tgiac(i).fS
                    f3smax = i
                End If
            End If
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If
            Print(5, Format(i + 1, "###") & " \cell " _
            & "\qc\intbl ")


            ' The three vertex names are written as stored, each in its own centred cell.
            Print(5, tgiac(i).D1 & "\cell \qc\intbl " & tgiac(i).D2 & "\cell \qc\intbl " & tgiac(i).D3 & " \cell " _
            & "\qr\intbl ")

            Print(5, Format(tgiac(i).dX, cduongcap) & " \cell " _
            & "\qr\intbl " & Format(tgiac(i).dY, cduongcap) & " \cell " _
            & "\qr\intbl " & Format(tgiac(i).dZ, cduongcap))
            ' SumS3D is printed with one decimal, unlike the three used for the other lengths.
            Print(5, " \cell " _
            & "\qr\intbl " & Format(tgiac(i).fS, cduongcap) & " \cell " _
            & "\qr\intbl " & Format(tgiac(i).SumS3D, "0.0") & " \cell " _
            & "\qr\intbl ")
            ' The ratio is printed as a denominator: SumS3D 3000.0 with fS 0.015 gives 200000, and
            ' the cell reads 1/200000. Triangles whose fS is zero or below get dashes instead of a
            ' ratio.
            If tgiac(i).fS > 0 Then
                PrintLine(5, "1/" & Format(tgiac(i).SumS3D / tgiac(i).fS, "0") & " \cell }")
            Else
                PrintLine(5, "-------- \cell }")
            End If
        Next i
        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 Tổng số tam giác: " & ntgiac))
        ' Because a smaller ratio is a larger relative error, the "largest" line pairs f3smax with
        ' S3Dtb and the "smallest" line pairs f3smin with smisD. Each is printed as 1/ followed by
        ' the denominator rounded to a whole number.
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - Sai số khép tương đối tam giác lớn nhất: " _
        & "(" & tgiac(f3smax).D1 & "--" & tgiac(f3smax).D2 & "--" & tgiac(f3smax).D3 & ") = 1/" & Format(S3Dtb, "0")))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - Sai số khép tương đối tam giác nhỏ nhất: " _
        & "(" & tgiac(f3smin).D1 & "--" & tgiac(f3smin).D2 & "--" & tgiac(f3smin).D3 & ") = 1/" & Format(smisD, "0")))
        PrintLine(5, "\par")
        ProgressBar1.Value = 80
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 BẢNG 3: BẢNG TRỊ BÌNH SAI, SỐ HIỆU CHỈNH, SAI SỐ ĐO GIA SỐ TỌA ĐỘ"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN                " & "ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }" & "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\cellx3400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4700")
        PrintLine(5, "\clbrdrt\brdrs\cellx6000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7300")
        PrintLine(5, "\clbrdrt\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số " _
         & "\cell \qc\intbl Tên đỉnh cạnh " _
         & "\cell \qc\intbl DX(m)" _
         & "\cell \qc\intbl DY(m)" _
         & "\cell \qc\intbl DZ(m)" _
         & "\cell \qc\intbl S(m)" _
         & "\cell \qc\intbl mS(m)" _
         & "\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2100")
        PrintLine(5, "\clbrdrb\brdrs\cellx3400")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4700")
        PrintLine(5, "\clbrdrb\brdrs\cellx6000")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7300")
        PrintLine(5, "\clbrdrb\brdrs\cellx8600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT" _
         & "\cell \qc\intbl Điểm đầu " _
         & "\cell \qc\intbl Điểm cuối " _
         & "\cell \qc\intbl vDX(m)" _
         & "\cell \qc\intbl vDY(m)" _
         & "\cell \qc\intbl vDZ(m)" _
         & "\cell \qc\intbl vS(m)" _
         & "\cell \qc\intbl mS/S" _
         & "\cell \intbl \row}"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6000")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10050")

        ' Sxym and Sxydm track the largest and smallest length of the correction vector. That
        ' vector is the difference between the adjusted components DXbs, DYbs, DZbs and the
        ' measured DX, DY, DZ. Both start from baseline 0 so the loop's strict tests can replace
        ' them.
        Sxym = Math.Sqrt((Baseline(0).DXbs - Baseline(0).DX) ^ 2 _
        + (Baseline(0).DYbs - Baseline(0).DY) ^ 2 _
        + (Baseline(0).DZbs - Baseline(0).DZ) ^ 2)
        Sxydm = Sxym
        ' S3Dmin tracks the largest mS, smin the smallest positive mS, SSTP the smallest S/mS and
        ' smisSTP the largest. When baseline 0 has no positive mS, smisSTP starts from SSTP's
        ' default 0, while smin and SSTP start at 999999999999999. The first baseline with a
        ' positive mS then sets them.
        S3Dmin = Baseline(0).mS
        smin = S3Dmin
        If Baseline(0).mS > 0 Then
            SSTP = Baseline(0).S / Baseline(0).mS
        End If
        smisSTP = SSTP
        If Baseline(0).mS <= 0 Then
            smin = 999999999999999.0
            SSTP = 999999999999999.0
        End If
        For i = 0 To nBaselines - 1
            ' For example, corrections of 0.003, 0.004 and 0.000 m give a correction length of
            ' 0.005 m.
            Sxy = Math.Sqrt((Baseline(i).DXbs - Baseline(i).DX) * (Baseline(i).DXbs - Baseline(i).DX) _
            + (Baseline(i).DYbs - Baseline(i).DY) * (Baseline(i).DYbs - Baseline(i).DY) _
            + (Baseline(i).DZbs - Baseline(i).DZ) * (Baseline(i).DZbs - Baseline(i).DZ))
            If Sxy > Sxym Then
                Sxym = Sxy
                f1max = i
            End If
            If Sxy < Sxydm Then
                Sxydm = Sxy
                f1min = i
            End If
            If Baseline(i).mS > S3Dmin Then
                S3Dmin = Baseline(i).mS
                f3min = i
            End If
            ' Baselines with mS of zero or below are left out of the minimum, so smin reports the
            ' smallest positive error.
            If Baseline(i).mS > 0 And Baseline(i).mS < smin Then
                smin = Baseline(i).mS
                fSmin = i
            End If

            ' A larger S/mS is a smaller relative error. So f2min indexes the smallest ratio,
            ' which is reported below as the largest relative error, and fsstp indexes the
            ' largest.
            If Baseline(i).mS > 0 Then
                If Baseline(i).S / Baseline(i).mS > smisSTP Then
                    smisSTP = Baseline(i).S / Baseline(i).mS
                    fsstp = i
                End If
                If Baseline(i).S / Baseline(i).mS < SSTP Then
                    SSTP = Baseline(i).S / Baseline(i).mS
                    f2min = i
                End If
            End If
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If
            Print(5, Format(i + 1, "###") & " \cell " _
            & "\qc\intbl ")
            Print(5, Baseline(i).dd & " \cell " _
            & "\qc\intbl " & Baseline(i).dc & " \cell " _
            & "\qr\intbl ")
            ' Each component cell holds two paragraphs: the adjusted component above and its
            ' correction (adjusted minus measured) below, both with three decimals.
            Print(5, Format(Baseline(i).DXbs, cduongcap) & "\par " & Format(Baseline(i).DXbs - Baseline(i).DX, cduongcap) & " \cell " _
            & "\qr\intbl ")
            Print(5, Format(Baseline(i).DYbs, cduongcap) & "\par " & Format(Baseline(i).DYbs - Baseline(i).DY, cduongcap) & " \cell " _
            & "\qr\intbl ")
            Print(5, Format(Baseline(i).DZbs, cduongcap) & "\par " & Format(Baseline(i).DZbs - Baseline(i).DZ, cduongcap) & " \cell " _
            & "\qr\intbl ")
            Print(5, Format(Format(Baseline(i).S, cduongcap) & " \cell " _
            & "\qr\intbl ", ""))
            If Baseline(i).mS > 0 Then
                ' The mS cell stacks the error over the relative error. S 1500.000 with mS 0.010
                ' gives 150000, so the cell shows 0.010 above 1/150000. An mS of zero or less gets
                ' dashes below instead.
                PrintLine(5, Format(Baseline(i).mS, cduongcap) & "\par 1/" & Format(Baseline(i).S / Baseline(i).mS, "0") & " \cell}")
            Else
                PrintLine(5, Format(Baseline(i).mS, cduongcap) & "\par -------- \cell}")
            End If
        Next

        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        ' The correction lines use f1max and f1min, and the mS lines use f3min for the largest and
        ' fSmin for the smallest positive. The relative lines pair f2min with SSTP and fsstp with
        ' smisSTP.
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - Số hiệu chỉnh cạnh lớn nhất: " & "(" & Baseline(f1max).dd _
         & "--" & Baseline(f1max).dc & ") = " & Format(Sxym, cduongcap) & "m"))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - Số hiệu chỉnh cạnh nhỏ nhất: " & "(" & Baseline(f1min).dd _
        & "--" & Baseline(f1min).dc & ") = " & Format(Sxydm, cduongcap) & "m"))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - SSTP cạnh lớn nhất: " & "(" & Baseline(f3min).dd _
        & "--" & Baseline(f3min).dc & ") = " & Format(S3Dmin, cduongcap) & "m"))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - SSTP cạnh nhỏ nhất:  " & "(" & Baseline(fSmin).dd _
        & "--" & Baseline(fSmin).dc & ") = " & Format(smin, cduongcap) & "m"))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - SSTP tương đối cạnh lớn nhất:" _
        & "(" & Baseline(f2min).dd _
        & "--" & Baseline(f2min).dc & ") = 1/" & Format(SSTP, "0")))
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 - SSTP tương đối cạnh nhỏ nhất:" _
        & "(" & Baseline(fsstp).dd _
        & "--" & Baseline(fsstp).dc & ") = 1/" & Format(smisSTP, "0")))

        PrintLine(5, "\par")
        ProgressBar1.Value = 83
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 BẢNG 4: BẢNG TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN SAU BÌNH SAI"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 HỆ TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN WGS84      " _
        & "ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }" & "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 STT " _
         & "\cell \qc\intbl Tên điểm" _
         & "\cell \qc\intbl X(m)" _
         & "\cell \qc\intbl Y(m)" _
         & "\cell \qc\intbl Z(m)" _
         & "\cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
        For i = 0 To ndiem - 1
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If

            Print(5, Format(i + 1, "###"))
            ' Table 4 writes each point's adjusted space coordinates X3D, Y3D and Z3D with three
            ' decimals.
            Print(5, " \cell \qc\intbl " & diem(i).Ten _
            & " \cell \qr\intbl " & Format(diem(i).X3D, cduongcap) _
            & " \cell  \qr\intbl " & Format(diem(i).Y3D, cduongcap) & " \cell  \qr\intbl " & Format(diem(i).Z3D, cduongcap))
            PrintLine(5, " \cell }")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs24 ")
        ProgressBar1.Value = 86
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 BẢNG 5: BẢNG TỌA ĐỘ TRẮC ĐỊA SAU BÌNH SAI"))
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 HỆ TỌA ĐỘ TRẮC ĐỊA WGS84                      " _
        & "ELLIPSOID QUI CHIẾU: WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }" & "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 STT " _
         & "\cell \qc\intbl Tên điểm" _
         & "\cell \qc\intbl B(\'b0    '    "")" _
         & "\cell \qc\intbl L(\'b0    '    "")" _
         & "\cell \qc\intbl H(m)" _
         & "\cell \intbl \row }"))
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
            ' B and L are concatenated as they are stored, with no format string, while H2D uses
            ' the three-decimal format.
            Print(5, " \cell \qc\intbl " & diem(i).Ten _
            & " \cell \qr\intbl " & diem(i).B _
            & " \cell  \qr\intbl " & diem(i).L & " \cell  \qr\intbl " & Format(diem(i).H2D, cduongcap))
            PrintLine(5, " \cell }")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs24 ")
        ProgressBar1.Value = 90
        'Bang ket qua do cao va toa do phang qua luoi----------------------------------
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 BẢNG 6: BẢNG KẾT QUẢ TỌA ĐỘ PHẲNG VÀ ĐỘ CAO SAU BÌNH SAI"))
        PrintLine(5, "\par")
        ' Zone is inserted into the heading as it stands.
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 HỆ TỌA ĐỘ PHẲNG VN-2000" _
        & vbTab & "KINH TUYẾN TRỤC : " & Zone & "  ELLIPSOID : WGS-84"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }" & "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6450")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Số " _
         & "\cell \qc\intbl Tên " _
         & "\cell \qc\intbl Tọa độ " _
         & "\cell \qc\intbl Độ cao " _
         & "\cell \qc\intbl Sai số vị trí điểm " _
         & "\cell \intbl\row }"))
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
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 TT " _
         & "\cell \qc\intbl điểm " _
         & "\cell \qc\intbl X(m)" _
         & "\cell \qc\intbl Y(m) " _
         & "\cell \qc\intbl h(m) " _
         & "\cell \qc\intbl (mx) " _
         & "\cell \qc\intbl (my)" _
         & "\cell \qc\intbl (mh)" _
         & "\cell \qc\intbl (mp)" _
         & "\cell \intbl\row }"))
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
        '---------------------------------------------------------------------
        mp2Dmax = diem(0).mp2D 'Tim vi tri khai cho so sanh mp2D
        If mp2Dmax > 0 Then
            mp2Dmin = mp2Dmax
        Else
            mp2Dmin = 1000000000.0
        End If
        For i = 0 To ndiem - 1
            If diem(i).mp2D > mp2Dmax Then
                mp2Dmax = diem(i).mp2D
                fmpmax = i
            End If
            If diem(i).mp2D > 0 And diem(i).mp2D < mp2Dmin Then
                mp2Dmin = diem(i).mp2D
                fmpmin = i
            End If
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs24 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs24 ")
            End If

            Print(5, Format(i + 1, "###") & " \cell " _
            & "\qc\intbl ")
            ' X2D, Y2D and h are written with three decimals. All cells are centred except h,
            ' which is right-aligned.
            Print(5, diem(i).Ten & "\cell \qc\intbl " & Format(diem(i).X2D, cduongcap) & "\cell \qc\intbl " & Format(diem(i).Y2D, cduongcap) & " \cell " _
            & "\qr\intbl " & Format(diem(i).h, cduongcap))
            ' A point whose mp2D is exactly zero gets dashes for mx, my and mp, and its mh is
            ' printed only when it is non-zero. Any other point prints all four errors.
            If diem(i).mp2D = 0 Then
                Print(5, " \cell \qr\intbl ------- \cell \qr\intbl -------")
                If diem(i).mh = 0 Then
                    PrintLine(5, " \cell \qr\intbl ------- \cell \qr\intbl ------- \cell }")
                Else
                    PrintLine(5, " \cell \qr\intbl " & Format(diem(i).mh, cduongcap) & " \cell \qr\intbl ------- \cell }")
                End If
            Else
                Print(5, " \cell \qr\intbl " & Format(diem(i).mx2D, cduongcap) & " \cell \qr\intbl " & Format(diem(i).my2D, cduongcap))
                PrintLine(5, " \cell \qr\intbl " & Format(diem(i).mh, cduongcap) & " \cell \qr\intbl " & Format(diem(i).mp2D, cduongcap) & " \cell }")
            End If
        Next

        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        ProgressBar1.Value = 95
        'Bang tinh chieu dai--------------------------------
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 BẢNG 7: BẢNG CHIỀU DÀI CẠNH, PHƯƠNG VỊ VÀ CHÊNH CAO SAU BÌNH SAI"))
        PrintLine(5, "\par ")
        PrintLine(5, UnicodeToRTF("\par }" & "{\f0\fs24 HỆ TỌA ĐỘ PHẲNG VN-2000," & vbTab & " ELLIPSOID : WGS-84"))
        PrintLine(5, "\par ")
        PrintLine(5, "\par }" & "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10050")
        ' The Table 7 header's first cell spans the start and end point columns that the next
        ' definition splits at 1300.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Cạnh tương hỗ " _
         & "\cell \qc\intbl Chiều dài " _
         & "\cell \qc\intbl mS " _
         & "\cell \qc\intbl ms/S " _
         & "\cell \qc\intbl Phương vị " _
         & "\cell \qc\intbl m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}}  " _
         & "\cell \qc\intbl Ch.cao " _
         & "\cell \qc\intbl mh " _
         & "\cell \intbl \row }"))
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
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs24 Điểm đầu " _
         & " \cell \qc\intbl \ Điểm cuối " _
         & "\cell \qc\intbl (m) " _
         & "\cell \qc\intbl (m) " _
         & "\cell \qc\intbl " _
         & "\cell \qc\intbl \'b0    '    """ _
         & " \cell \qc\intbl """ _
         & " \cell \qc\intbl (m) " _
         & "\cell \qc\intbl (m) " _
         & "\cell \intbl \row }"))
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
        ' The minimum trackers start at 999999999999999 and the maximum trackers at 0. Edges
        ' failing the filter below are skipped, so the first edge written is not known in advance
        ' and canh(0) cannot seed them. tam counts the rows actually written.
        SSTPS2 = 999999999999999.0
        SSTPC2 = 999999999999999.0
        smisc = 999999999999999.0
        smaxSTP = 999999999999999.0
        smaxC3DT = 0
        T = 0
        T2 = 0
        smaxD = 0
        stb = 0
        tam = 0
        For i = 0 To ncanh - 1
            ' Me. is required because the local Integer dc declared above shadows the form member
            ' of the same name. The loop then reads the point indices id and ic.
            Me.dc(canh(i).dd, canh(i).dc)

            ' An edge is written only when the squared mp2D values of its two end points sum to
            ' more than 1e-12, so at least one end must have a non-zero position error. Skipped
            ' edges count neither in tam nor in the extremes.
            If diem(id).mp2D * diem(id).mp2D + diem(ic).mp2D * diem(ic).mp2D > 0.000000000001 Then
                dX = diem(ic).X2D - diem(id).X2D
                dY = diem(ic).Y2D - diem(id).Y2D
                ' Sxy here is the squared plane length, not the length itself, so every use below
                ' takes Math.Sqrt(Sxy).
                Sxy = dX * dX + dY * dY
                stb = stb + Math.Sqrt(Sxy)
                ' ms2D is the squared length error: the x errors of both ends weighted by dX², the
                ' y errors by dY², all divided by the squared length. With dX 300, dY 400 (S 500)
                ' and all four errors 0.01, it gives (18 + 32) / 250000 = 0.0002. So mS is about
                ' 0.0141 and mS/S about 1/35355.
                ms2D = dX * dX * diem(id).mx2D * diem(id).mx2D + dX * dX * diem(ic).mx2D * diem(ic).mx2D
                ms2D = ms2D + dY * dY * diem(id).my2D * diem(id).my2D + dY * dY * diem(ic).my2D * diem(ic).my2D
                ms2D = ms2D / Sxy
                ' alfa's result is scaled by 180/Pi into degrees, then split by truncation. For
                ' afa 45.5125, dd is 45, the minutes are Fix(30.75) = 30, and the seconds are 0.75
                ' × 60 = 45.00.
                afa = alfa(dX, dY)
                afa = afa * 180 / Pi
                dd = Fix(afa)
                dc = Fix((afa - dd) * 60)
                dbie3 = ((afa - dd) * 60 - dc) * 60
                ' H is the squared azimuth error. The mx of both ends is weighted by dY² and the
                ' my by dX², each term is divided by the fourth power of the length and scaled by
                ' the fixed factor. Its square root is the value the table and summary report.
                H = 42545170296.152466 * dY * dY * diem(id).mx2D * diem(id).mx2D / (Sxy * Sxy) _
                + 42545170296.152466 * dY * dY * diem(ic).mx2D * diem(ic).mx2D / (Sxy * Sxy)
                H = H + 42545170296.152466 * dX * dX * diem(id).my2D * diem(id).my2D / (Sxy * Sxy) _
                + 42545170296.152466 * dX * dX * diem(ic).my2D * diem(ic).my2D / (Sxy * Sxy)
                ' tam, not i, decides the first row, because skipped edges mean the first row
                ' written need not be edge 0.
                If tam = 0 Then
                    Print(5, "\qc\intbl {\f0\fs24 ")
                Else
                    Print(5, "\intbl \row \pard \qc\intbl {\f0\fs24 ")
                End If
                tam = tam + 1
                Print(5, diem(id).Ten & " \cell " _
                & "\qc\intbl " & diem(ic).Ten & " \cell " _
                & "\qr\intbl " & Format(Math.Sqrt(Sxy), cduongcap) & " \cell " _
                & "\qr\intbl " & Format(Math.Sqrt(ms2D), cduongcap))
                Print(5, " \cell " _
                & "\qr\intbl 1/" & Format(Math.Sqrt(Sxy) / Math.Sqrt(ms2D), "0"))
                ' The azimuth is written as degrees, minutes and seconds separated by spaces, and
                ' its error with two decimals. The height difference is end h minus start h, and
                ' mh is the root sum of squares of the two points' mh.
                PrintLine(5, " \cell " _
                & "\qr\intbl " & Format(dd, "#00") & " " & Format(dc, "00") & " " & Format(dbie3, "00.00") & " \cell " _
                & "\qr\intbl " & Format(Math.Sqrt(H), crms) & "\cell" _
                & "\qr\intbl " & Format(diem(ic).h - diem(id).h, cduongcap) _
                & "\cell\qr\intbl " & Format(Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh), cduongcap) & " \cell}")
                ' Relative length error is reported as 1/ratio, so SSTPS2 keeps the smallest S/mS,
                ' the largest relative error, and T keeps the largest. Both end indices are stored
                ' in pairs so the summary can name both points.
                If SSTPS2 > Math.Sqrt(Sxy) / Math.Sqrt(ms2D) Then
                    SSTPS2 = Math.Sqrt(Sxy) / Math.Sqrt(ms2D)
                    f1ts = id
                    f2ts = ic
                End If
                If T < Math.Sqrt(Sxy) / Math.Sqrt(ms2D) Then
                    T = Math.Sqrt(Sxy) / Math.Sqrt(ms2D)
                    f1tc = id
                    f2tc = ic
                End If
                ' smaxD and smisc track the largest and smallest azimuth error, T2 and SSTPC2 the
                ' height-difference error, and smaxC3DT and smaxSTP the longest and shortest edge.
                ' If no edge passes the filter, the minimum trackers keep 999999999999999 and the
                ' summary names diem(0) at both ends.
                If smaxD < Math.Sqrt(H) Then
                    smaxD = Math.Sqrt(H)
                    f1sxy = id
                    f2sxy = ic
                End If
                If smisc > Math.Sqrt(H) Then
                    smisc = Math.Sqrt(H)
                    f1smin = id
                    f2smin = ic
                End If

                If T2 < Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) Then
                    T2 = Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh)
                    f1ma = id
                    f2ma = ic
                End If
                If SSTPC2 > Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh) Then
                    SSTPC2 = Math.Sqrt(diem(id).mh * diem(id).mh + diem(ic).mh * diem(ic).mh)
                    f1sstp = id
                    f2sstp = ic
                End If
                'Chieu dai cac canh---------------------------------------------------------------
                If smaxSTP > Math.Sqrt(Sxy) Then
                    smaxSTP = Math.Sqrt(Sxy)
                    fdmin = id
                    fcmin = ic
                End If
                If smaxC3DT < Math.Sqrt(Sxy) Then
                    smaxC3DT = Math.Sqrt(Sxy)
                    fdmax = id
                    fcmax = ic
                End If
            End If
        Next
        ' stb becomes the mean length of the tam sides written to the table, shown as Stb.
        If tam > 0 Then stb = stb / tam ' Tinh chieu dai trung binh)
        ' This closes the last edge row of Table 7 and leaves table mode before the accuracy
        ' summary.
        PrintLine(5, "\intbl\row \pard {\f0\fs24")
        'Danh gia do chinh xac-------------------------------------------------------
        PrintLine(5, UnicodeToRTF("\par }" & "{\b\f0\fs24 KẾT QUẢ ĐÁNH" _
        & " GIÁ ĐỘ CHÍNH XÁC"))
        PrintLine(5, "\par }" & "{\f0\fs24 ")
        ' mo is written as the fixed value 1.000 produced by Format(1, "0.000"); this method does
        ' not compute it. The SYMBOL field before it inserts a character from the Symbol font.
        PrintLine(5, UnicodeToRTF("\par " _
         & " 1 . Sai số trung phương trọng số đơn vị. mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }} " _
         & Format(1, "0.000")))
        PrintLine(5, UnicodeToRTF("\par " _
         & " 2 . Sai số vị trí điểm:"))
        ' The point-error lines use fmpmax and fmpmin from the Table 6 loop. When no point has a
        ' positive mp2D, the "smallest" line shows 1000000000.000 for diem(0).
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Lớn nhất : " _
        & "(" & diem(fmpmax).Ten & "). mp = " & Format(mp2Dmax, cduongcap) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Nhỏ nhất : " _
        & "(" & diem(fmpmin).Ten & "). mp = " & Format(mp2Dmin, cduongcap) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par " _
        & " 3 . Sai số trung phương tương đối chiều dài cạnh :"))
        ' Trim removes surrounding spaces from point names in these lines, while the table rows
        ' above write the names untrimmed.
        PrintLine(5, UnicodeToRTF("\par" _
         & vbTab & vbTab & vbTab & "Lớn nhất : " & "(" _
         & Trim(diem(f1ts).Ten) & "---" _
         & Trim(diem(f2ts).Ten) & "). mS/S = 1/ " _
         & Format(SSTPS2, "0")))
        PrintLine(5, UnicodeToRTF("\par" _
        & vbTab & vbTab & vbTab & "Nhỏ nhất : " & "(" _
         & Trim(diem(f1tc).Ten) & "---" _
         & Trim(diem(f2tc).Ten) & "). mS/S = 1/ " _
         & Format(T, "0")))

        PrintLine(5, UnicodeToRTF("\par " & " 4 . Sai số trung phương phương vị cạnh :"))
        PrintLine(5, UnicodeToRTF("\par" _
        & vbTab & vbTab & vbTab & "Lớn nhất : " & "(" _
        & Trim(diem(f1sxy).Ten) & "---" _
        & Trim(diem(f2sxy).Ten) & "). m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " _
         & Format(smaxD, crms) & """"))
        PrintLine(5, UnicodeToRTF("\par" _
        & vbTab & vbTab & vbTab & "Nhỏ nhất : " & "(" _
        & Trim(diem(f1smin).Ten) & "---" _
        & Trim(diem(f2smin).Ten) & "). m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " _
         & Format(smisc, crms) & """"))
        PrintLine(5, UnicodeToRTF("\par " & " 5 . Sai số trung phương chênh cao :"))
        PrintLine(5, UnicodeToRTF("\par" _
        & vbTab & vbTab & vbTab & "Lớn nhất : " & "(" _
        & Trim(diem(f1ma).Ten) & "---" _
        & Trim(diem(f2ma).Ten) & "). mh= " & Format(T2, cduongcap) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par" _
        & vbTab & vbTab & vbTab & "Nhỏ nhất : " & "(" _
        & Trim(diem(f1sstp).Ten) & "---" _
        & Trim(diem(f2sstp).Ten) & "). mh= " & Format(SSTPC2, cduongcap) & "(m)."))
        PrintLine(5, UnicodeToRTF("\par " & " 6 . Chiều dài cạnh :"))
        PrintLine(5, UnicodeToRTF("\par" _
        & vbTab & vbTab & vbTab & "Lớn nhất : " & "(" _
        & Trim(diem(fdmax).Ten) & "---" _
        & Trim(diem(fcmax).Ten) & "). Smax = " & Format(smaxC3DT, crms) & "m"))
        PrintLine(5, UnicodeToRTF("\par" _
        & vbTab & vbTab & vbTab & "Nhỏ nhất : " & "(" _
        & Trim(diem(fdmin).Ten) & "---" _
        & Trim(diem(fcmin).Ten) & "). Smin = " & Format(smaxSTP, crms) & "m"))
        PrintLine(5, UnicodeToRTF("\par" & vbTab & vbTab & vbTab & "Trung bình : " & "Stb = " _
        & Format(stb, crms) & "m"))
        PrintLine(5, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a non-negative number. A one-digit day therefore gives
        ' length 2 and gets a "0" prefix: day 7 becomes " 7", cTKD becomes "0", and the line reads
        ' 07. A two-digit day gives length 3 and no prefix, and the month uses the same test.
        If Len(Str(Today.Day)) = 2 Then
            cTKD = "0"
        End If
        If Len(Str(Today.Day)) = 3 Then
            cTKD = ""
        End If
        If Len(Str(Today.Month)) = 2 Then
            cTHD = "0"
        End If
        If Len(Str(Today.Month)) = 3 Then
            cTHD = ""
        End If
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " _
        & cTKD & Today.Day & " tháng " & cTHD & Today.Month & " năm " & Today.Year))
        PrintLine(5, UnicodeToRTF("\par        Người thực hiện đo  :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Người xử lý số liêu :.................................."))
        PrintLine(5, UnicodeToRTF("\par        Kết quả được biên tập bằng phần mềm CalviMex"))
        PrintLine(5, "\par     ----------------------ooo0ooo -------------------------")

        ' The two closing braces end the last open text group and the document group opened by
        ' "{\rtf" at the top.
        PrintLine(5, "\par" & "}}")
        ' FileClose comes before LoadFile so that everything printed is on disk and file number 5
        ' is released. LoadFile then reads the report back from the same path.
        FileClose(5)
        ' sFile is not a local of this method, so the path stays available after it returns.
        sFile = Environment.GetFolderPath( _
        Environment.SpecialFolder.MyDocuments) & "\CalviMex\" & "KQBSGPS" & ".doc"
        My.Forms.frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        ' The window caption combines the application's major and minor version numbers with the
        ' file path.
        My.Forms.frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        ' Process.Start opens the file with whatever program is associated with the .doc
        ' extension. The report is made by now, so a failure to open it is not reported.
        On Error Resume Next
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", vbInformation + vbYesNo, "Thông báo") = vbYes Then
            Call Process.Start(sFile)
        End If
        ' The bar is set to 100 and hidden only on this path; the error path hides it at once.
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        Exit Sub
InKQBSError:
        ' Closing file number 5 here releases it when writing fails, so a later run can open it
        ' again in Output mode. The message box shows Err.Description from the failure.
        FileClose(5)
        ProgressBar1.Visible = False
        MsgBox(Err.Description, vbExclamation, "Thông báo")
    End Sub
End Class
