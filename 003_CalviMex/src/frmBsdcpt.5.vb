' Writes the adjustment results held in this form's shared arrays and counters to an RTF report in
' the user's Documents folder, using the legacy VB file functions on file number 3. The single
' method streams the document in order: page setup and footer, a summary of counts, a table of the
' points from index nxd to nd-1, a table of the first nxd points with their computed precision, a
' table of every observation with its correction, and an accuracy summary with date and signature
' lines. It only reads state (diem, trido, V, P, R, ir, mo, TongSN, imaxH, maxH, imaxhij, maxhij),
' so that state must be filled before it runs. Decimal places follow the cboDCX choice and units
' follow optmet and optBStheotuyen.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CalviMex.Solieudo
Imports CalviMex.Diem
Imports CalviMex.Canhluoi

Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' File number 3 is opened here and closed at the end. Because of On Error Resume Next, an
    ''' error after the open check does not stop the run, so later lines still execute and FileClose
    ''' is still reached.
    ''' </summary>
    Private Sub VietKetQuaRaTepWord()
        On Error Resume Next
        Dim Ngay, Thang As String
        ' Ngay and Thang hold an optional leading zero for the day and month in the date line.
        ' They start empty so that values of 10 or more print without padding.
        Ngay = "" : Thang = ""
        ' Output mode replaces any earlier report at this path. The content is RTF rather than a
        ' binary Word file. FileOpen does not create the CalviMex folder.
        FileOpen(3, System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\KQBSDCPT.doc", OpenMode.Output)
        ' Only the open is checked. Err.Number is non-zero here if the path could not be opened;
        ' the user then sees the message and nothing is written.
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation) : Exit Sub
        ' The RTF header defines fonts f0 and f1 for later groups, an A4 page size and margins in
        ' twips (1/1440 inch), and a centred footer holding the PAGE field so every page is
        ' numbered. Groups opened here are closed by the "}}" written at the end.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }{\f0\fs28 thµnh qu¶ tÝnh to¸n b×nh sai l­íi thñy chuÈn")
        Print(3, "\par")
        PrintLine(3, "\par }{\b\i\f1\fs28 Tªn c«ng tr×nh:" & txttenluoi.Text)
        Print(3, "\par")
        Print(3, "\par }{\b\f1\fs28 I. }{\b\f1\fs28 C¸c chØ tiªu cña l­íi")
        Print(3, "\par")
        ' The summary counts come straight from the shared counters nd, ng, nxd and ndo.
        PrintLine(3, "\par }{\f1\fs28   + Tæng sè ®iÓm        : " & CStr(nd))
        PrintLine(3, "\par   + Sè ®iÓm gèc          : " & CStr(ng))
        PrintLine(3, "\par   + Sè ®iÓm míi lËp    : " & CStr(nxd))
        PrintLine(3, "\par   + Sè l­îng trÞ ®o      : " & CStr(ndo))
        ' With optBStheotuyen checked, TongSN is printed as a length in km with three decimals.
        ' Otherwise it is printed as a whole-number station count.
        If optBStheotuyen.Checked Then
            PrintLine(3, "\par   + Tæng chiÒu dµi ®o : " & Format(TongSN, "0.000") & " km")
        Else
            PrintLine(3, "\par   + Tæng sè tr¹m m¸y : " & Format(TongSN, "0") & "tr¹m")
        End If
        Print(3, "\par")
        Print(3, "\par }{\b\f0\fs28 II. }{\b\f1\fs28 Sè liÖu khëi tÝnh")
        Print(3, "\par}")
        ' Each table row is written as \trowd, then borders and a right edge for each cell, then
        ' the contents ending in \row. The \cellx edges are in twips, so cellx900 to cellx3150
        ' makes a 2250-twip column.
        Print(3, "\par \trowd\trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \ Tªn ®iÓm \cell \ H (m) \cell \ Ghi chó \cell \row ")
        ' The same four-column definition precedes the data rows. No new \trowd is written inside
        ' the loop.
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        ' Points nxd to nd-1 are listed with only a name and a height, numbered from 1 by i - nxd
        ' + 1. Each row after the first opens with \row, which closes the previous row. The \row
        ' after the loop closes the last one.
        For i = nxd To nd - 1
            If i = nxd Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).ten & "\cell \pard\qr\intbl ")
            ' Height decimals follow the exact cboDCX text: "0.000 m" prints H = 12.3456 as
            ' 12.346. The fourth cell is left blank. If the text matches none of the three
            ' choices, no height cells are written.
            If cboDCX.Text = "0.000 m" Then Print(3, Format(diem(i).H, "###0.000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.Text = "0.0000 m" Then Print(3, Format(diem(i).H, "###0.0000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.Text = "0.00000 m" Then Print(3, Format(diem(i).H, "###0.00000") & " \cell \pard\qc\intbl    \cell ")
        Next i
        Print(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f1\fs28 KÕt qu¶ ®é cao b×nh sai")
        PrintLine(3, "\par ")
        ' This four-column table covers points 0 to nxd-1. Its last column is mo times the square
        ' root of the R element at index i + ir(i).
        Print(3, "\par }\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \pard\qc\intbl Tªn ®iÓm \cell\pard\qc\intbl H(m) \cell\pard\qc\intbl SSTP(mm) \cell \pard\intbl\row ")
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        For i = 0 To nxd - 1
            If i = 0 Then Print(3, "\pard \qc\intbl ") Else Print(3, "\pard \intbl \row\pard\qc\intbl ")
            Print(3, Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).ten & "\cell \pard \qc\intbl ")
            If cboDCX.Text = "0.000 m" Then
                Print(3, Format(diem(i).H, "###0.000") & "\cell \pard \qc\intbl ")
                ' The precision column has three fewer decimals than the height. For example, mo =
                ' 1.5 with an R element of 4 prints 3 under "0.000 m", 3.0 under "0.0000 m" and
                ' 3.00 under "0.00000 m".
                PrintLine(3, Format(mo * Math.Sqrt(R(i + ir(i))), "0") & " \cell ")
            End If
            If cboDCX.Text = "0.0000 m" Then
                Print(3, Format(diem(i).H, "###0.0000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format(mo * Math.Sqrt(R(i + ir(i))), "0.0") & " \cell ")
            End If
            If cboDCX.Text = "0.00000 m" Then
                Print(3, Format(diem(i).H, "###0.00000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & " \cell ")
            End If
        Next i
        Print(3, "\pard \intbl \row \pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f1\fs28 TrÞ ®o vµ c¸c ®¹i l­îng b×nh sai")
        PrintLine(3, "\par ")
        ' The observation table has eight columns and a two-line header. This first header row has
        ' full borders.
        PrintLine(3, "\par }\trowd\trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9800")
        If optBStheotuyen.Checked Then
            PrintLine(3, "\pard\qc\intbl {\f1\fs28 S \cell \pard\qc\intbl §iÓm sau \cell \pard\qc\intbl §iÓm tr­íc \cell \pard\qc\intbl [S] \cell ")
        Else
            PrintLine(3, "\pard\qc\intbl {\f1\fs28 S \cell \pard\qc\intbl §iÓm sau \cell \pard\qc\intbl §iÓm tr­íc \cell \pard\qc\intbl [n] \cell ")
        End If
        PrintLine(3, "\pard\qc\intbl TrÞ ®o \cell \pard\qc\intbl SHC \cell ")
        PrintLine(3, "\pard\qc\intbl TrÞ B.Sai \cell \pard\qc\intbl SSTP \cell \pard\intbl \row }")
        ' The second header row sets only left and right borders, so it reads as a continuation of
        ' the first. Its fourth column shows km or stations, matching the TongSN summary.
        PrintLine(3, "\trowd\trgaph108\trleft")
        Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9800")
        If optBStheotuyen.Checked Then
            PrintLine(3, "\qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (km) \cell  ")
        Else
            PrintLine(3, "\qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (tr) \cell  ")
        End If
        ' optmet chooses metres or millimetres for the observed and adjusted values. The
        ' correction and precision columns are labelled mm in both cases.
        If optmet.Checked Then
            PrintLine(3, "\pard\qc\intbl (m) \cell \pard\qc\intbl (mm) \cell ")
            PrintLine(3, "\pard\qc\intbl (m) \cell \pard\qc\intbl (mm) \cell \pard\intbl \row ")
        Else
            PrintLine(3, "\pard\qc\intbl (mm) \cell \pard\qc\intbl (mm) \cell ")
            PrintLine(3, "\pard\qc\intbl (mm) \cell \pard\qc\intbl (mm) \cell \pard\intbl \row ")
        End If
        ' The data rows use full borders again.
        PrintLine(3, "\trowd \trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx900")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx2550")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4200")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5100")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx6500")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx7500")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8900")
        PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx9800")
        For i = 0 To ndo - 1
            If i = 0 Then Print(3, "\pard \qc\intbl ") Else Print(3, "\pard \intbl \row \pard \qc\intbl ")
            ' Each observation row gives a running number, the two point names ds and dt, and sn
            ' as stored, right-aligned.
            Print(3, Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl " & trido(i).sn & " \cell \pard\qr\intbl ")
            If cboDCX.Text = "0.000 m" Then
                If optmet.Checked Then
                    ' In metres mode the adjusted value is hi + V/1000, so V is in mm. For
                    ' example, hi = 1.2345 and V = 2.3 under "0.0000 m" print 1.2345, 2.3 and
                    ' 1.2368. The last column is mo times the square root of P(i).
                    Print(3, Format(trido(i).hi, "##0.000") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, "#0.000") & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
                Else
                    ' In millimetres mode hi is scaled by 1000 and V is added directly. The same
                    ' observation prints 1234.5, 2.3 and 1236.8.
                    Print(3, Format(trido(i).hi * 1000, "##0") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0") & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), "#0") & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
                End If
            End If
            If cboDCX.Text = "0.0000 m" Then
                If optmet.Checked Then
                    Print(3, Format(trido(i).hi, "##0.0000") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, "#0.0000") & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
                Else
                    Print(3, Format(trido(i).hi * 1000, "##0.0") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), "#0.0") & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
                End If
            End If
            If cboDCX.Text = "0.00000 m" Then
                If optmet.Checked Then
                    Print(3, Format(trido(i).hi, "##0.00000") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, "#0.00000") & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
                Else
                    Print(3, Format(trido(i).hi * 1000, "##0.00") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), "#0.00") & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
                End If
            End If
        Next i
        PrintLine(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f1\fs28 KÕt qu¶ ®¸nh gi¸ ®é chÝnh x¸c ")
        PrintLine(3, "\par }")
        ' mo is printed with two decimals, and its unit label comes from whichever option button
        ' is checked. If neither is checked, this line is not written.
        If optBStheotuyen.Checked Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & Format(mo, "##0.00") & " mm/Km")
        If optBStheotram.Checked Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & Format(mo, "##0.00") & " mm/Tr¹m")
        ' The weakest point and weakest observation are found through imaxH and imaxhij. Each
        ' value is mo times the square root of maxH or maxhij, and trailing spaces are trimmed
        ' from the names.
        PrintLine(3, "\par      - SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).ten) & ") = " & Format(mo * Math.Sqrt(maxH), "0.00") & "(mm).")
        PrintLine(3, "\par      - SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & Format(mo * Math.Sqrt(maxhij), "0.00") & " (mm).")
        PrintLine(3, "\par       -----------------------------------------------------")
        ' A day or month below 10 gets a leading zero, so day 5 and month 3 print as 05 and 03.
        If Today.Day < 10 Then Ngay = "0"
        If Len(Today.Day) = 3 Then Ngay = ""
        If Today.Month < 10 Then Thang = "0"
        If Len(Today.Month) = 3 Then Thang = ""
        PrintLine(3, "\par                               Ngµy " & Ngay & Today.Day & " Th¸ng " & Thang & Month(Today) & " N¨m " & Year(Today))
        PrintLine(3, "\par        Ng­êi  thùc  hiÖn   ®o :........................")
        PrintLine(3, "\par        Ng­êi tÝnh to¸n ghi sæ :........................")
        ' The version printed is the major and minor parts of the running application's version.
        PrintLine(3, "\par        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' These braces close the groups still open, including the outer \rtf group, before
        ' FileClose releases file number 3.
        PrintLine(3, "\par }}")
        FileClose(3)
    End Sub
End Class
