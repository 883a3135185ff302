' Writes the current levelling-network adjustment results as an RTF document to
' CalviMex\KQBSDCPT.doc in the user's Documents folder, through file number 3. It reads state the
' form already holds: point counts (nd, ng, nxd, ndo), the point array diem, the observation array
' trido, corrections V, weight terms P, R and ir, the unit-weight error mo, and the weakest-point
' and weakest-difference indices. The report runs in order: network statistics, a table of points
' diem(nxd) to diem(nd-1) with heights, a table of points diem(0) to diem(nxd-1) with heights and
' standard errors, an observation table, accuracy figures, and a dated footer. The form's controls
' cboDCX, optmet, optBStheotuyen and optBStheotram set units and decimal places. A failure closes
' the file, shows the error and sets Coloi.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmBsTHQTL
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Call this only after the adjustment has filled the arrays and mo, maxH, imaxH, maxhij and
    ''' imaxhij, because every value here is read from them and none is computed.
    ''' </summary>
    Private Sub VietKetQuaRaTepWord()
        'Mục đích: Ghi kết quả tính toán ra tệp Word
        On Error GoTo LoiGhiTep
        Dim sNg As String = ""
        Dim Th As String = ""
        Dim ChrLine As String = ""
        'Bắt đầu ghi kết quả ra tệp tin
        FileOpen(3, System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\CalviMex\KQBSDCPT.doc", OpenMode.Output)
        ' The RTF header sets A4 paper (11907 x 16840 twips) and margins, defines fonts f0 and f1,
        ' and adds a centred footer whose PAGE field prints the page number; \fs28 throughout
        ' means 14 pt, since RTF sizes are in half-points.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }{\f0\fs28 thµnh qu¶ tÝnh to¸n b×nh sai l­íi thñy chuÈn")
        Print(3, "\par")
        PrintLine(3, "\par }{\b\i\f1\fs28 Tªn c«ng tr×nh:" & txttenluoi.Text)
        Print(3, "\par")
        Print(3, "\par }{\b\f1\fs28 I. }{\b\f1\fs28 C¸c chØ tiªu cña l­íi")
        Print(3, "\par")
        PrintLine(3, "\par }{\f1\fs28   + Tæng sè ®iÓm        : " & CStr(nd))
        PrintLine(3, "\par   + Sè ®iÓm gèc          : " & ng)
        PrintLine(3, "\par   + Sè ®iÓm míi lËp    : " & nxd)
        PrintLine(3, "\par   + Sè l­îng trÞ ®o      : " & ndo)
        ' TongSN is shown as kilometres with three decimals when adjusting by line length,
        ' otherwise as a whole number of stations.
        If (optBStheotuyen.Checked = True) Then
            PrintLine(3, "\par   + Tæng chiÒu dµi ®o : " & Format(TongSN, "0.000") & " km")
        Else
            PrintLine(3, "\par   + Tæng sè tr¹m m¸y : " & Format(TongSN, "0") & "tr¹m")
        End If
        Print(3, "\par")
        Print(3, "\par }{\b\f0\fs28 II. }{\b\f1\fs28 Sè liÖu khëi tÝnh")
        Print(3, "\par}")
        ' Each table row is defined by \trowd plus one \cellx per column, and \cellx is the cell's
        ' right edge in twips: here the four columns end at 900, 3150, 4800 and 7000.
        Print(3, "\par \trowd\trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \ Tªn ®iÓm \cell \ H (m) \cell \ Ghi chó \cell \row ")
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        ' The serial number restarts at 1 for this table: with nxd = 3 and nd = 5, diem(3) and
        ' diem(4) print as rows 1 and 2.
        For i = nxd To (nd - 1)
            ' Each row after the first begins by writing \row to close the previous one, and the
            ' statement after the loop closes the last row.
            If (i = nxd) Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).ten & "\cell \pard\qr\intbl ")
            ' The height cell and empty note cell appear only when cboDCX holds exactly one of the
            ' three listed strings; any other text leaves that row with only its number and name.
            If (cboDCX.Text = "0.000 m") Then
                Print(3, Format(diem(i).H, "###0.000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If (cboDCX.Text = "0.0000 m") Then
                Print(3, Format(diem(i).H, "###0.0000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If (cboDCX.Text = "0.00000 m") Then
                Print(3, Format(diem(i).H, "###0.00000") & " \cell \pard\qc\intbl    \cell ")
            End If
        Next i
        ' A closing \row ends the last data row, and the bare \pard leaves table mode so the next
        ' heading is normal text.
        Print(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f1\fs28 KÕt qu¶ ®é cao b×nh sai")
        PrintLine(3, "\par ")
        ' Section III's table has four columns, the last ending at 6500 twips, narrower than
        ' section II's 7000.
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
        ' Rows here are diem(0) to diem(nxd-1), numbered from 1, each with its adjusted height and
        ' its height standard error in millimetres.
        For i = 0 To (nxd - 1)
            If (i = 0) Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            Print(3, Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).ten & "\cell \pard \qc\intbl ")
            If (cboDCX.Text = "0.000 m") Then
                Print(3, Format(diem(i).H, "###0.000") & "\cell \pard \qc\intbl ")
                ' The standard error is mo times the square root of R at index i + ir(i), and its
                ' decimal places grow with the height precision: with mo = 2.5 and R = 0.64 it is
                ' 2.0, printed "2", "2.0" or "2.00" for 0.000, 0.0000 or 0.00000 m.
                PrintLine(3, Format(mo * Sqrt(R(i + ir(i))), "0") & " \cell ")
            End If
            If (cboDCX.Text = "0.0000 m") Then
                Print(3, Format(diem(i).H, "###0.0000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format(mo * Sqrt(R(i + ir(i))), "0.0") & " \cell ")
            End If
            If (cboDCX.Text = "0.00000 m") Then
                Print(3, Format(diem(i).H, "###0.00000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format(mo * Sqrt(R(i + ir(i))), "0.00") & " \cell ")
            End If
        Next i
        Print(3, "\pard \intbl \row \pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f1\fs28 TrÞ ®o vµ c¸c ®¹i l­îng b×nh sai")
        PrintLine(3, "\par ")
        ' Section IV's table has eight columns with right edges running from 900 to 9800 twips:
        ' number, two point names, length or station count, observed difference, correction,
        ' adjusted difference and its standard error.
        PrintLine(3, "\par }\trowd\trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9800")
        ' The fourth column heading and, below, its unit follow the adjustment mode: a distance
        ' label with km, or a station-count label with tr.
        If (optBStheotuyen.Checked = True) Then
            PrintLine(3, "\pard\qc\intbl {\f1\fs28 S \cell \pard\qc\intbl §iÓm sau \cell \pard\qc\intbl §iÓm tr­íc \cell \pard\qc\intbl [S] \cell ")
        Else
            PrintLine(3, "\pard\qc\intbl {\f1\fs28 S \cell \pard\qc\intbl §iÓm sau \cell \pard\qc\intbl §iÓm tr­íc \cell \pard\qc\intbl [n] \cell ")
        End If
        PrintLine(3, "\pard\qc\intbl TrÞ ®o \cell \pard\qc\intbl SHC \cell ")
        PrintLine(3, "\pard\qc\intbl TrÞ B.Sai \cell \pard\qc\intbl SSTP \cell \pard\intbl \row }")
        PrintLine(3, "\trowd\trgaph108\trleft")
        ' The units row gives its cells only left and right borders, so it looks like one block
        ' with the heading row above it.
        Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9800")
        If (optBStheotuyen.Checked = True) Then
            PrintLine(3, "\qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (km) \cell  ")
        Else
            PrintLine(3, "\qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (tr) \cell  ")
        End If
        ' optmet sets the unit of the observed and adjusted differences, metres or millimetres,
        ' while the correction and standard-error columns always show mm.
        If (optmet.Checked = True) Then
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
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5100")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx6500")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx7500")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8900")
        PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx9800")
        ' Each row takes one trido entry, with ds and dt as the two point names and sn as the
        ' length or station count, written as stored.
        For i = 0 To (ndo - 1)
            If (i = 0) Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            ' Names and sn are placed into the RTF as they are, so any brace or backslash inside
            ' them is read as RTF markup.
            Print(3, Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl " & trido(i).sn & " \cell \pard\qr\intbl ")
            If (cboDCX.Text = "0.000 m") Then
                If (optmet.Checked = True) Then
                    Print(3, Format(trido(i).hi, "##0.000") & " \cell \pard \qr\intbl ")
                    ' V(i) is in millimetres, so it is divided by 1000 before adding to hi in
                    ' metres: hi = 1.2345 and V = -1.5 give 1.2330 m, and the last column is mo *
                    ' Sqrt(P(i)).
                    PrintLine(3, Format(V(i), "##0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + (V(i) / 1000), "#0.000") & "\cell \pard\qr\intbl " & Format(mo * Sqrt(P(i)), "##0") & " \cell ")
                Else
                    ' In millimetre mode hi is multiplied by 1000 and V added directly: hi =
                    ' 1.2345 and V = -1.5 give 1234.5 and 1233.0 at four-decimal precision.
                    Print(3, Format(trido(i).hi * 1000, "##0") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0") & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), "#0") & "\cell \pard\qr\intbl " & Format(mo * Sqrt(P(i)), "##0") & " \cell ")
                End If
            End If

            If (cboDCX.Text = "0.0000 m") Then
                If (optmet.Checked = True) Then
                    Print(3, Format(trido(i).hi, "##0.0000") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + (V(i) / 1000), "#0.0000") & "\cell \pard\qr\intbl " & Format(mo * Sqrt(P(i)), "##0.0") & " \cell ")
                Else
                    Print(3, Format(trido(i).hi * 1000, "##0.0") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), "#0.0") & "\cell \pard\qr\intbl " & Format(mo * Sqrt(P(i)), "##0.0") & " \cell ")
                End If
            End If

            If (cboDCX.Text = "0.00000 m") Then
                If optmet.Checked = True Then
                    Print(3, Format(trido(i).hi, "##0.00000") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format(trido(i).hi + (V(i) / 1000), "#0.00000") & "\cell \pard\qr\intbl " & Format(mo * Sqrt(P(i)), "##0.00") & " \cell ")
                Else
                    Print(3, Format(trido(i).hi * 1000, "##0.00") & " \cell \pard \qr\intbl ")
                    PrintLine(3, Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), "#0.00") & "\cell \pard\qr\intbl " & Format(mo * Sqrt(P(i)), "##0.00") & " \cell ")
                End If
            End If

        Next i
        ' This closes the last observation row and leaves table mode before section V.
        PrintLine(3, "\pard \intbl\row\pard ")

        PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f1\fs28 KÕt qu¶ ®¸nh gi¸ ®é chÝnh x¸c ")
        PrintLine(3, "\par }")
        ' The two option tests are separate: the mo line appears with per-km units, per-station
        ' units, or not at all if neither option is checked.
        If (optBStheotuyen.Checked = True) Then
            Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & Format(mo, "##0.00") & " mm/Km")
        End If
        If (optBStheotram.Checked = True) Then
            Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & Format(mo, "##0.00") & " mm/Tr¹m")
        End If
        ' The weakest height error is mo times the square root of maxH, labelled with the name of
        ' diem(imaxH) with trailing spaces trimmed.
        PrintLine(3, "\par      - SSTP ®é cao ®iÓm yÕu nhÊt : " & "mH(" & RTrim(diem(imaxH).ten) & ") = " & Format(mo * Sqrt(maxH), "0.00") & "(mm).")
        ' The weakest height-difference error uses maxhij and names both ends of observation
        ' trido(imaxhij).
        PrintLine(3, "\par      - SSTP chªnh  cao  yÕu nhÊt : " & "m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & Format(mo * Sqrt(maxhij), "0.00") & " (mm).")
        PrintLine(3, "\par       -----------------------------------------------------")
        ' Str puts a leading space before a positive number, so a one-digit day gives length 2 and
        ' gets a "0" prefix (Str(7) = " 7" prints "07"), while Str(12) has length 3 and gets none.
        If (VB.Len(Str(Today.Day)) = 2) Then
            sNg = "0"
        End If
        If (VB.Len(Str(Today.Day)) = 3) Then
            sNg = ""
        End If
        If (VB.Len(Str(Today.Month)) = 2) Then
            Th = "0"
        End If
        If (VB.Len(Str(Today.Month)) = 3) Then
            Th = ""
        End If
        ' Day, month and year are all read from Today, and the padding strings above make the day
        ' and month two digits.
        PrintLine(3, "\par                               Ngµy " & sNg & Today.Day & " Th¸ng " & Th & Month(Today) & " N¨m " & Year(Today))
        PrintLine(3, "\par        Ng­êi  thùc  hiÖn   ®o :........................")
        PrintLine(3, "\par        Ng­êi tÝnh to¸n ghi sæ :........................")
        ' Only the Major and Minor parts of the application's assembly version are printed.
        PrintLine(3, "\par        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' These two braces close the last open group and the {\rtf root group opened in the
        ' header.
        PrintLine(3, "\par }}")
        FileClose(3)
        ' Exit Sub keeps the success path from running into the error handler below.
        Exit Sub
' The handler closes file number 3, which may hold a partial report, shows the error text, and
' sets Coloi so the caller can tell the write failed.
LoiGhiTep:
        FileClose(3)
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Coloi = True
    End Sub
End Class
