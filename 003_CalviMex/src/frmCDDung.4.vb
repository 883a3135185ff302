' Writes a computed height network's results from the form's shared arrays to an RTF file with a
' .doc extension, so a word processor can open it. One method builds the whole file from literal
' RTF control words: a header and footer, summary counts, three bordered tables (point heights,
' adjusted heights with their errors, observations with corrections), accuracy figures and a dated
' signature block. The counts, point and observation arrays and error terms must be filled before
' it runs. cboDCX sets the decimals, and optmet and the two station/route options set the units
' printed.
Option Explicit On

Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCDDung
    Inherits System.Windows.Forms.Form

#Region " TOP MENU "

    ''' <summary>
    ''' Writes the report in one pass to file number 3. Each table row starts with "\pard ...
    ''' \intbl", and later rows first close the previous one with "\row". Each loop therefore leaves
    ''' its last row open, and the statement after the loop closes it.
    ''' </summary>
    Private Sub VietKetQuaRaTepWord()
        ' A failing statement stops the writing; the handler at the end closes the file and reports
        ' the error.
        On Error GoTo LoiGhiTep

        ' Set only after FileOpen succeeds, so the error handler closes file 3 only when this
        ' method opened it.
        Dim daMoTep As Boolean = False
        ' M1 and D1 receive a "0" prefix when the day or month has one digit; see the date line
        ' below.
        Dim M1 As String = ""
        Dim D1 As String = ""
        Dim V1 As String = ""

        ' OpenMode.Output creates the file or empties an existing one. The relative name resolves
        ' against the current directory, not the executable's folder.
        FileOpen(3, "KQQTLun.doc", OpenMode.Output)
        daMoTep = True

        ' Declares fonts f0 and f1 and a footer with a centred PAGE field, so every printed page
        ' carries its page number. Later text selects a font with \f0 or \f1 and a size with
        ' \fs28, which is 14 points in RTF half-points.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} {\footer \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }{\f0\fs28 thµnh qu¶ ®¸nh gi¸ ®é æn ®Þnh mèc c¬ së ®é cao")
        Print(3, "\par")
        PrintLine(3, "\par }{\b\i\f1\fs28 Tªn c«ng tr×nh:" & txttenluoi.Text)
        Print(3, "\par")
        Print(3, "\par }{\b\f1\fs28 I. }{\b\f1\fs28\ul C¸c chØ tiªu cña l­íi")
        Print(3, "\par")
        ' These counts also bound the loops below: section II lists indices nxd to nd-1, section
        ' III lists 0 to nd-1, and section IV lists 0 to ndo-1.
        PrintLine(3, "\par }{\f1\fs28   + Tæng sè ®iÓm     : " & nd)
        PrintLine(3, "\par   + Sè ®iÓm ®Þnh vÞ  : " & ng)
        PrintLine(3, "\par   + Sè ®iÓm míi lËp : " & nxd)
        PrintLine(3, "\par   + Sè l­îng trÞ ®o   : " & ndo)

        Print(3, "\par")
        Print(3, "\par }{\b\f0\fs28 II. }{\b\f1\fs28\ul §é cao ®iÓm ®Þnh vÞ")
        Print(3, "\par}")
        ' \trowd starts a row definition. Each \cellx gives a cell's right edge in twips, and the
        ' \clbrdr words give single borders on all four sides. Here that makes four columns ending
        ' at 900, 3150, 4800 and 7000 twips.
        Print(3, "\par \trowd\trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        'kk cot

        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \ Tªn ®iÓm \cell \ H (m) \cell \ Ghi chó \cell \row ")
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        ' Numbering restarts at 1 for this table. For example, with nxd = 3, point index 3 prints
        ' as row 1.
        For i = nxd To nd - 1
            If i = nxd Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If

            ' The "###" format on the row number gives its digits with no padding.
            Print(3, VB6.Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).Ten & "\cell \pard\qr\intbl ")

            ' X(i) is printed under a "(mm)" header in section III, so X(i)/1000 converts it to
            ' metres before subtracting. For example, H = 12.345 and X = 5 give 12.340 with the
            ' "0.000 m" choice. Exactly one of these three lines runs per row, giving 3, 4 or 5
            ' decimals.
            If cboDCX.Text = "0.000 m" Then Print(3, VB6.Format(diem(i).H - X(i) / 1000, "###0.000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.Text = "0.0000 m" Then Print(3, VB6.Format((diem(i).H - X(i) / 1000), "###0.0000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.Text = "0.00000 m" Then Print(3, VB6.Format(diem(i).H - X(i) / 1000, "###0.00000") & " \cell \pard\qc\intbl    \cell ")

        Next i

        'kk cot
        Print(3, "\pard \intbl\row\pard ")
        ' The \par and "}" close the preceding group before the next heading starts.
        PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f1\fs28\ul §é cao ®iÓm sau b×nh sai")
        PrintLine(3, "\par ")
        Print(3, "\par }\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5400")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        'kk cot

        Print(3, "\pard \qc\intbl {\f1\fs28 S \cell \pard\qc\intbl Tªn ®iÓm \cell")
        Print(3, "\pard\qc\intbl Hi \cell\pard\qc\intbl §é lón \cell\pard\qc\intbl mHi \cell")
        Print(3, "\pard\qc\intbl §¸nh gi¸ \cell \pard\intbl\row ")
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\trowd \trgaph108\trleft ")

        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5400")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        'kk cot

        Print(3, "\pard \qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl  \cell")
        Print(3, "\pard\qc\intbl (m) \cell\pard\qc\intbl (mm) \cell\pard\qc\intbl (mm) \cell")
        Print(3, "\pard\qc\intbl  \cell \pard\intbl\row ")
        PrintLine(3, "\trowd \trgaph108\trleft ")

        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5400")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        'kk cot
        For i = 0 To nd - 1
            ' dong holds one of two fixed labels, chosen by whether C(i) is nonzero. It fills the
            ' last column of the row.
            If C(i) <> 0 Then
                dong = "   æn ®Þnh   "
            Else : dong = "Kh«ng æn ®Þnh"
            End If
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If

            Print(3, VB6.Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).Ten & "\cell \pard \qc\intbl ")

            ' The millimetre columns carry three fewer decimals than the metre column: "0.000 m"
            ' prints whole mm, "0.0000 m" prints 0.1 mm and "0.00000 m" prints 0.01 mm, so every
            ' column resolves the same step.
            If cboDCX.Text = "0.000 m" Then
                Print(3, VB6.Format(diem(i).H, "###0.000") & "\cell \pard \qc\intbl ")
                Print(3, VB6.Format(X(i), "0") & "\cell \pard \qc\intbl ")
                ' The error column is mo times the square root of R at index i + ir(i). For
                ' example, mo = 2 and R = 0.25 give 1 with format "0".
                PrintLine(3, VB6.Format(mo * Sqrt(R(i + ir(i))), "0") & "\cell \pard \qc\intbl " & dong & " \cell ")
            End If

            If cboDCX.Text = "0.0000 m" Then
                Print(3, VB6.Format((diem(i).H), "###0.0000") & "\cell \pard \qc\intbl ")
                Print(3, VB6.Format(X(i), "#0.0") & "\cell \pard \qc\intbl ")
                PrintLine(3, VB6.Format(mo * Sqrt(R(i + ir(i))), "0.0") & "\cell \pard \qc\intbl " & dong & " \cell ")
            End If

            If cboDCX.Text = "0.00000 m" Then
                Print(3, VB6.Format(diem(i).H, "###0.00000") & "\cell \pard \qc\intbl ")
                Print(3, VB6.Format(X(i), "0.00") & "\cell \pard \qc\intbl ")
                PrintLine(3, VB6.Format(mo * Sqrt(R(i + ir(i))), "0.00") & "\cell \pard \qc\intbl " & dong & " \cell ")
            End If
        Next i

        'kk cot
        Print(3, "\pard \intbl \row \pard ")

        PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f1\fs28\ul TrÞ ®o vµ c¸c ®¹i l­îng b×nh sai")
        PrintLine(3, "\par ")

        ' A seven-column table with edges from 900 to 8900 twips. The first header row has full
        ' borders.
        PrintLine(3, "\par }\trowd\trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8000")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\pard\qc\intbl {\f1\fs28 S \cell \pard\qc\intbl §iÓm \cell \pard\qc\intbl §iÓm \cell ")
        PrintLine(3, "\pard\qc\intbl hi \cell \pard\qc\intbl vi \cell ")
        PrintLine(3, "\pard\qc\intbl hi'=hi+vi \cell \pard\qc\intbl mhi \cell \pard\intbl \row }")

        PrintLine(3, "\trowd\trgaph108\trleft")
        ' The second header row gives its cells only left and right borders, so it reads as one
        ' block with the names row above.
        Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5600")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8000")
        PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl ®Çu \cell \pard\qc\intbl sau \cell ")
        ' optmet picks the units printed under the hi and hi' columns. The data rows below follow
        ' the same choice, so the header and values stay consistent.
        If optmet.Checked Then
            PrintLine(3, "\pard\qc\intbl (m) \cell \pard\qc\intbl (mm) \cell ")
            PrintLine(3, "\pard\qc\intbl (m) \cell \pard\qc\intbl (mm) \cell \pard\intbl \row ")
        Else
            PrintLine(3, "\pard\qc\intbl (mm) \cell \pard\qc\intbl (mm) \cell ")
            PrintLine(3, "\pard\qc\intbl (mm) \cell \pard\qc\intbl (mm) \cell \pard\intbl \row ")
        End If
        PrintLine(3, "\trowd \trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx900")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx2550")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4200")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5600")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx6600")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8000")
        PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8900")

        For i = 0 To ndo - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If

            ' Each row starts with its 1-based number and the two point names from trido(i).
            Print(3, Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & _
                                 " \cell \pard\qc\intbl " & trido(i).dt & _
                                 " \cell \pard\qr\intbl ")

            If cboDCX.Text = "0.000 m" Then

                If optmet.Checked Then
                    Print(3, VB6.Format(trido(i).hi, "##0.000") & " \cell \pard \qr\intbl ")
                    ' V(i) is in millimetres, so metre output adds V/1000. For example, hi =
                    ' 1.2345 and V = 0.6 give hi' = 1.2351 with "0.0000 m". The mhi column is mo *
                    ' Sqrt(P(i)).
                    PrintLine(3, VB6.Format(V(i), "##0") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi + V(i) / 1000, "#0.000") & _
                                                "\cell \pard\qr\intbl " & VB6.Format(mo * Sqrt(P(i)), "##0") & " \cell ")
                Else
                    ' The millimetre branch scales hi by 1000 and adds V directly. For example, hi
                    ' = 1.2345 and V = 0.6 give 1234.5 and 1235.1 with "0.0000 m".
                    Print(3, VB6.Format(trido(i).hi * 1000, "##0") & " \cell \pard \qr\intbl ")
                    PrintLine(3, VB6.Format(V(i), "##0") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi * 1000 + V(i), "#0") & _
                                                "\cell \pard\qr\intbl " & VB6.Format(mo * Sqrt(P(i)), "##0") & " \cell ")
                End If
            End If

            If cboDCX.Text = "0.0000 m" Then
                If optmet.Checked Then
                    Print(3, VB6.Format(trido(i).hi, "##0.0000") & " \cell \pard \qr\intbl ")
                    PrintLine(3, VB6.Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & VB6.Format((trido(i).hi + V(i) / 1000), "#0.0000") & _
                                                "\cell \pard\qr\intbl " & VB6.Format(mo * Sqrt(P(i)), "##0.0") & " \cell ")
                Else
                    Print(3, VB6.Format(trido(i).hi * 1000, "##0.0") & " \cell \pard \qr\intbl ")
                    PrintLine(3, VB6.Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi * 1000 + V(i), "#0.0") & _
                                                "\cell \pard\qr\intbl " & VB6.Format(mo * Sqrt(P(i)), "##0.0") & " \cell ")
                End If
            End If

            If cboDCX.Text = "0.00000 m" Then
                If optmet.Checked Then
                    Print(3, VB6.Format(trido(i).hi, "##0.00000") & " \cell \pard \qr\intbl ")
                    PrintLine(3, VB6.Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi + V(i) / 1000, "#0.00000") & _
                                                "\cell \pard\qr\intbl " & VB6.Format(mo * Sqrt(P(i)), "##0.00") & " \cell ")
                Else
                    Print(3, VB6.Format(trido(i).hi * 1000, "##0.00") & " \cell \pard \qr\intbl ")
                    PrintLine(3, VB6.Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi * 1000 + V(i), "#0.00") & _
                                                "\cell \pard\qr\intbl " & VB6.Format(mo * Sqrt(P(i)), "##0.00") & " \cell ")
                End If
            End If
        Next i


        PrintLine(3, "\pard \intbl\row\pard ")

        PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f1\fs28\ul KÕt qu¶ ®¸nh gi¸ ®é chÝnh x¸c ")
        PrintLine(3, "\par }")
        ' The unit after mo depends on which of the two options is checked; if neither is checked,
        ' the mo line is left out.
        If optBStheotuyen.Checked Then
            Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Km")
        End If
        If optBStheotram.Checked Then
            Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Tr¹m")
        End If
        ' The weakest point's error is mo * Sqrt(maxH), named by diem(imaxH). The weakest height
        ' difference uses maxhij and the two point names of trido(imaxhij). RTrim removes trailing
        ' spaces from the names.
        PrintLine(3, "\par      - SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).Ten) & ") = " & VB6.Format(mo * Sqrt(maxH), "0.00") & "(mm).")
        PrintLine(3, "\par      - SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & VB6.Format(mo * Sqrt(maxhij), "0.00") & " (mm).")
        PrintLine(3, "\par       -----------------------------------------------------")
        ' Str puts a leading space before a positive number. For example, day 5 gives " 5" (length
        ' 2), so M1 = "0" and the date shows "05". Day 12 gives " 12" (length 3), so no prefix is
        ' added. The month works the same way with D1.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then M1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then M1 = ""
        If Len(Str(Month(Today))) = 2 Then D1 = "0"
        If Len(Str(Month(Today))) = 3 Then D1 = ""

        PrintLine(3, "\par                               Ngµy " & M1 & DateAndTime.Day(Today) & " Th¸ng " & D1 & Month(Today) & " N¨m " & Year(Today))
        PrintLine(3, "\par        Ng­êi  thùc  hiÖn   ®o :........................")
        PrintLine(3, "\par        Ng­êi tÝnh to¸n ghi sæ :........................")
        ' The version printed is the major and minor numbers from the assembly's version
        ' information.
        PrintLine(3, "\par        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' Closes the remaining open groups, ending the document that began with "{\rtf".
        PrintLine(3, "\par }}")
        ' Exit Sub keeps a successful run from falling into the error handler below.
        FileClose(3)
        Exit Sub
LoiGhiTep:
        ' Closing here frees file number 3 after a failure midway, so a later run can open it
        ' again.
        If daMoTep Then FileClose(3)
        MsgBox(Err.Description)
    End Sub


#End Region
End Class
