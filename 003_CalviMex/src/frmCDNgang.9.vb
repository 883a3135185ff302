' Writes the computed results held in the form's shared fields and controls to an RTF text file,
' building every table by hand from RTF control words. One method does all the work in a fixed
' order: a header and input summary, the starting-point grid, an optional direction table, the
' point table, a per-point deviation check, optional angle and edge tables, a table of point pairs
' from DoHinhLuoi and tuongho, then a summary and signature block. The counters and arrays it
' reads (nd, sdm, diem, X, R, V, goc, canh and others) are not assigned here, so they must hold a
' finished computation before it is called. Any runtime error ends in one handler that sets Coloi.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form

#Region "Các hàm và thủ tục viết thêm"
    ''' <summary>
    ''' Builds the report as one RTF stream on file number 5. Print leaves the line open, so one
    ''' table row can be built from several calls before PrintLine ends it. Every table follows the
    ''' same pattern: a \trowd row definition whose \cellx values give cell right edges in twips, a
    ''' header row, then a second definition reused by every data row. Format patterns come from the
    ''' txtXY, txtS and txtse text boxes, and the numbers come from shared fields.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        ' From here on any runtime error stops the report, closes the file, shows the error
        ' text and sets Coloi. A failed open, a bad grid cell or a bad format pattern ends
        ' the report at that point.
        On Error GoTo LoiGhiTep
        ' OpenMode.Output replaces any earlier report. The CalviMex folder under Documents
        ' must already exist for the open to succeed. File number 5 must not be open elsewhere
        ' while this runs.
        FileOpen(5, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDNgang.doc", OpenMode.Output)
        ' The font table defines f0 and f1, which every later group selects, and \fs28 sets text
        ' at 14 points because RTF counts sizes in half-points. The footer centres a PAGE field,
        ' so each page shows its number. The outer group opened by "{\rtf" stays open until the
        ' last line of the report closes it.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss .VnTime;}{\f1\fswiss .VnTimeH;}} " & "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 " & "{\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(5, "\par }{\b\f1\fs28     KÕt qu¶ ®¸nh gi¸ ®é æn ®Þnh mèc c¬ së mÆt b»ng")
        PrintLine(5, "\par }{")
        PrintLine(5, "\par }{\b\i\f0\fs28 Tªn c«ng tr×nh :  " & txttenluoi.Text)
        PrintLine(5, "\par }{")
        PrintLine(5, "\par }{\b\f0\fs28 Sè liÖu khëi tÝnh")
        ' The counts printed here also decide which optional tables appear below. Zero npvi drops
        ' the direction table and its error line, zero ngoc drops the angle table, and zero ncanh
        ' drops both edge tables.
        PrintLine(5, "\par }{\f0\fs28   + Sè ®iÓm khëi tÝnh   : " & CStr(sdg))
        PrintLine(5, "\par   + Sè ®iÓm míi lËp   : " & CStr(sdm))
        PrintLine(5, "\par   + Sè ph­¬ng vÞ gèc : " & CStr(npvi))
        PrintLine(5, "\par   + Sè gãc ®o             : " & CStr(ngoc))
        PrintLine(5, "\par   + Sè c¹nh ®o           : " & CStr(ncanh))
        ' Each error line is printed only when the matching count is nonzero. The closing """" in
        ' the string appends a literal double-quote character after the value.
        If npvi <> 0 Then PrintLine(5, "\par   + Sai sè ®o p.vÞ       : m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & CStr(ma) & """")
        If ngoc <> 0 Then PrintLine(5, "\par   + Sai sè ®o gãc       : m{\field{\*\fldinst SYMBOL 98 \\f ""Symbol"" \\s 14}} = " & CStr(mb) & """")
        ' At most one edge-error line is printed, and only when the combo text equals one of these
        ' two strings character for character; any other text prints neither. msa and msb are
        ' concatenated as they are, without a format pattern.
        If Not ncanh = 0 And CboSSCanh.Text = "mD=+/-(a+b.ppm)" Then PrintLine(5, "\par   + Sai sè ®o c¹nh     : mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}(" & msa & "+" & msb & ".ppm) mm")
        If Not ncanh = 0 And CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" Then PrintLine(5, "\par   + Sai sè ®o c¹nh     : mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}sqr(" & msa & "}{\fs28\super\insrsid12857147 2}{\fs28+" & msb & "}{\fs28\super\insrsid12857147 2}{\fs28.ppm) mm")
        ' Only the Checked state prints the height and projection lines. The edge-table choice
        ' further down treats any state other than Unchecked as on, so Indeterminate selects the
        ' longer edge table without these two lines.
        If Check1.CheckState = CheckState.Checked And Not ncanh = 0 Then
            PrintLine(5, "\par   + §é cao mÆt chiÕu: Ho=" & txtHo.Text & " (m)")
            PrintLine(5, "\par   + PhÐp chiÕu " & CboPhepchieu.Text)
        End If
        PrintLine(5, "\par")
        PrintLine(5, "\par }{\b\f0\fs28 B¶ng täa ®é c¸c khëi tÝnh")
        PrintLine(5, "\par}")
        ' The first \trowd defines the header row, with borders on all four sides of each cell.
        ' The \cellx values are cumulative right edges, so the cells here are 800, 1800, 2200 and
        ' 2000 twips wide.
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\qc\intbl {\f0\fs28 STT \cell \qc\intbl Tªn ®iÓm\cell \qc\intbl X(m)\cell \qc\intbl Y(m)\cell \intbl \row }")
        ' This second definition applies to every data row written by the loop below, so it must
        ' come after the header row and before the first data cell.
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        ' Rows are taken from the first nd - sdm rows of the BangNhapdiemgoc grid. Each row after
        ' the first begins by emitting \row to close the row before it, so the last row stays open
        ' after the loop and is closed by the line after Next. With nd = 12 and sdm = 9, grid rows
        ' 0 to 2 print as serials 1 to 3.
        For i = 0 To nd - sdm - 1
            If i = 0 Then
                Print(5, "\pard \qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\pard \intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###"))
            ' Cell 0 is read through Value.ToString, so an empty cell raises an error and sends
            ' control to the handler. Cells 1 and 2 are formatted with the txtXY pattern.
            Print(5, " \cell \qc\intbl " & Trim$(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString) & " \cell \qr\intbl " & VB6.Format(BangNhapdiemgoc.Rows(i).Cells(1).Value, txtXY.Text) & " \cell  \qr\intbl " & VB6.Format(BangNhapdiemgoc.Rows(i).Cells(2).Value, txtXY.Text))
            PrintLine(5, " \cell }")
        Next i
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        If npvi <> 0 Then
            'in bảng góc phương vị
            PrintLine(5, "\par }{\b\f0\fs28 B¶ng gãc ph­¬ng vÞ khëi tÝnh")
            PrintLine(5, "\par}")
            PrintLine(5, "\par \trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx5600")
            ' This header row and the next one are defined with partial borders, so together they
            ' read as one two-line header; the data-row definition follows them.
            PrintLine(5, "\pard \qc\intbl {\f0\fs28 S \cell H­íng \cell Gãc ph­¬ng vÞ \cell \pard \intbl \row }")
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(5, "\pard \qc\intbl {\f0\fs28 T T \cell \ §øng - Ng¾m \cell o    '    ""   \cell \pard \intbl \row }")
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            For i = 0 To npvi - 1
                ' Splits the angle into degrees, minutes and seconds by truncation. For 45.5125
                ' degrees, de = 45, mi = Fix(30.75) = 30 and se = 0.75 * 60 = 45. Fix truncates
                ' toward zero, so a negative angle gives negative parts throughout.
                deg = pvi(i).rad * 180 / Pi
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                If i = 0 Then
                    Print(5, "\pard \qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\pard \intbl \row \pard \qc\intbl {\f0\fs28 ")
                End If
                Print(5, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl ")
                Print(5, Trim(pvi(i).dd) & "{\insrsid397674 {\field{\*\fldinst SYMBOL 174 \\f ""Symbol"" \\s 10}{\fldrslt\f3\fs20}}}" & pvi(i).dc & " \cell \pard \qr\intbl ")
                ' Degrees use "#00" and minutes "00", so both always show at least two digits.
                ' Seconds follow the txtse pattern, which sets their decimals.
                PrintLine(5, VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, txtse.Text) & " \cell }")
            Next i
            PrintLine(5, "\intbl \row\pard {\f0\fs28")
        End If
        PrintLine(5, "\par }{\b\f0\fs28 B¶ng täa ®é sau b×nh sai vµ sai sè vÞ trÝ ®iÓm")
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        PrintLine(5, "\qc\intbl {\f0\fs28 STT \cell \qc\intbl Tªn ®iÓm\cell \qc\intbl X(m)\cell \qc\intbl Y(m)\cell Mx(m)\cell My(m)\cell Mp(m)\cell \intbl \row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4350")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9900")
        ' Unlike the starting-point table, this loop covers all nd points in diem, printing their
        ' Ten, X and Y fields with the txtXY pattern.
        For i = 0 To nd - 1
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, diem(i).Ten & " \cell \qr\intbl " & VB6.Format(diem(i).X, txtXY.Text) & " \cell \qr\intbl " & VB6.Format(diem(i).Y, txtXY.Text))
            ' Mx and My take the square root of an R entry at 2*i or 2*i + 1, plus the offset
            ' stored in ir at that same index, scaled by mo. Mp puts both entries under one root,
            ' so Mp squared equals Mx squared plus My squared: with mo = 1 and entries 0.0009 and
            ' 0.0016, Mx = 0.03, My = 0.04 and Mp = 0.05.
            PrintLine(5, " \cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i))), txtXY.Text) & "\cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + 1 + ir(2 * i + 1))), txtXY.Text) & "\cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), txtXY.Text) & " \cell}")
        Next i
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")

        PrintLine(5, "\par }{\b\f0\fs28 §¸nh gi¸ ®é lÖch täa ®é ®iÓm")
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        PrintLine(5, "\qc\intbl {\f0\fs28 STT \cell \qc\intbl Tªn ®iÓm\cell \qc\intbl Qx(mm)\cell \qc\intbl Qy(mm) \cell Q(mm) \cell §¸nh gi¸ \cell \intbl \row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
        ' Lists only points sdm to nd - 1, and the serial i + 1 - sdm restarts at 1 for the first
        ' of them. The verdict text depends only on diem(i).ma being exactly 1; any other value
        ' gets the second text.
        For i = sdm To nd - 1
            If diem(i).ma = 1 Then
                dong = "   æn ®Þnh   "
            Else
                dong = "Kh«ng æn ®Þnh"
            End If
            If i = sdm Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1 - sdm, "###") & " \cell \qc\intbl ")
            ' X entries at 2*i and 2*i + 1 are multiplied by 1000 for these columns, and Q is 1000
            ' times the root of their squares. Values of 0.003 and -0.004 print as 3.00, -4.00 and
            ' 5.00 under the fixed "#0.00" pattern, which ignores txtXY.
            Print(5, diem(i).Ten & " \cell \qr\intbl " & VB6.Format(1000 * X(2 * i), "#0.00") & " \cell \qr\intbl " & VB6.Format(1000 * X(2 * i + 1), "#0.00"))
            PrintLine(5, " \cell \qr\intbl " & VB6.Format(1000 * Math.Sqrt((X(2 * i) ^ 2 + X(2 * i + 1) ^ 2)), "#0.00") & "\cell \qc\intbl " & dong & " \cell}")
        Next i
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        If ngoc <> 0 Then
            PrintLine(5, "\par }{\b\f0\fs28 B¶ng kÕt qu¶ trÞ ®o gãc sau b×nh sai")
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\cellx8200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            ' The first header row has five cells and the second has seven: the first row's second
            ' cell splits into three in the second header row and in the data rows.
            PrintLine(5, "\qc\intbl {\f0\fs28 Sè \cell \qc\intbl Tªn ®Ønh gãc \cell \qc\intbl Gãc ®o \cell \qc\intbl SHC \cell \qc\intbl Gãc sau BS\cell \intbl\row }")
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9950")
            PrintLine(5, "\qc\intbl {\f0\fs28 TT \cell \qc\intbl §Ønh tr¸i\cell \qc\intbl §Ønh gi÷a\cell \qc\intbl §Ønh ph¶i \cell \qc\intbl o     '     "" \cell \qc\intbl "" \cell \qc\intbl o    '     ""\cell \intbl\row }")
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7100")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9950")
            ' V is read at index i for angles here and at i + ngoc for edges below, so the first
            ' ngoc entries are used for angles and the following ncanh entries for edges.
            For i = 0 To ngoc - 1
                deg = goc(i).rad * 180 / Pi
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                ' V(i) is added as seconds by dividing it by 3600 before the second split.
                ' Continuing 45.5125 degrees with V = +3.6 gives 45.5135, so de1 = 45, mi1 = 30
                ' and se1 = 48.6.
                deg = deg + V(i) / 3600
                de1 = Fix(deg)
                mi1 = Fix((deg - de1) * 60)
                se1 = ((deg - de1) * 60 - mi1) * 60
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, goc(i).dt & "\cell \qc\intbl " & goc(i).dg & "\cell \qc\intbl " & goc(i).dp & " \cell \qr\intbl ")
                Print(5, VB6.Format(de, "#00") & " " & VB6.Format(mi, "#00") & " " & VB6.Format(se, txtse.Text))
                ' The two tests cover every value exactly once. A negative V gets its minus sign
                ' from Format, while zero and positive values get a "+" prefixed to the txtse
                ' pattern, so zero prints with a plus sign.
                If V(i) < 0 Then
                    PrintLine(5, " \cell \qr\intbl " & VB6.Format(V(i), txtse.Text) & " \cell \qr\intbl " & VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, txtse.Text) & " \cell }")
                End If
                If V(i) >= 0 Then
                    PrintLine(5, " \cell \qr\intbl " & VB6.Format(V(i), "+" & txtse.Text) & " \cell \qr\intbl " & VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, txtse.Text) & " \cell }")
                End If
            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' When ncanh is nonzero, exactly one of the two edge tables is written: this longer table
        ' when the box is not Unchecked, and the shorter one below when it is.
        If Not ncanh = 0 And Not Check1.CheckState = CheckState.Unchecked Then
            PrintLine(5, "\par }{\b\f0\fs28 B¶ng kÕt qu¶ trÞ ®o c¹nh sau b×nh sai")
            PrintLine(5, "\par ")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\cellx6250")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7250")
            PrintLine(5, "\clbrdrt\brdrs\cellx8400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9850")
            ' The two branches differ only in the label of the fifth header cell, chosen by
            ' whether the trimmed projection text matches "GAUSS".
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(5, "\qc\intbl {\f0\fs28 Sè \cell \qc\intbl Tªn ®Ønh c¹nh \cell \qc\intbl C¹nh ®o\cell \qc\intbl Elip \cell \qc\intbl Gauss \cell \qc\intbl SHC \cell \qc\intbl C¹nh BS \cell \intbl \row }")
            Else
                PrintLine(5, "\qc\intbl {\f0\fs28 Sè \cell \qc\intbl Tªn ®Ønh c¹nh \cell \qc\intbl C¹nh ®o\cell \qc\intbl Elip \cell \qc\intbl UTM \cell \qc\intbl SHC \cell \qc\intbl C¹nh BS \cell \intbl \row }")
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
            PrintLine(5, "\qc\intbl {\f0\fs28 TT\cell \qc\intbl §iÓm ®Çu \cell \qc\intbl §iÓm cuèi \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}")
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
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, canh(i).dd & " \cell \qc\intbl " & canh(i).dc & " \cell \qr\intbl ")
                ' canh(i).s is shown minus both ds1(i) and ds2(i) in the measured column, with ds1
                ' and ds2 in their own columns and s + V as the final value. For s = 100.050, ds1
                ' = 0.012 and ds2 = -0.004, the measured column shows 100.042.
                Print(5, VB6.Format(canh(i).s - ds1(i) - ds2(i), txtS.Text) & " \cell \qr\intbl ")
                Print(5, VB6.Format(ds1(i), txtS.Text) & " \cell \qr\intbl ")
                Print(5, VB6.Format(ds2(i), txtS.Text) & " \cell \qr\intbl ")
                ' Uses the same sign rule as the angle table, but with the txtS pattern and the
                ' edge part of V.
                If V(i + ngoc) < 0 Then Print(5, VB6.Format(V(i + ngoc), txtS.Text) & " \cell \qr\intbl ")
                If V(i + ngoc) >= 0 Then Print(5, VB6.Format(V(i + ngoc), "+" & txtS.Text) & " \cell \qr\intbl ")
                PrintLine(5, VB6.Format(canh(i).s + V(i + ngoc), txtS.Text) & " \cell}")
            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        If Not ncanh = 0 And Check1.CheckState = CheckState.Unchecked Then
            PrintLine(5, "\par }{\b\f0\fs28 B¶ng kÕt qu¶ trÞ ®o c¹nh sau b×nh sai")
            PrintLine(5, "\par ")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\cellx3850")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrt\brdrs\cellx6400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7850")
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(5, "\qc\intbl {\f0\fs28 Sè \cell \qc\intbl Tªn ®Ønh c¹nh \cell \qc\intbl C¹nh ®o\cell \qc\intbl SHC \cell \qc\intbl C¹nh BS \cell \intbl \row }")
            Else
                PrintLine(5, "\qc\intbl {\f0\fs28 Sè \cell \qc\intbl Tªn ®Ønh c¹nh \cell \qc\intbl C¹nh ®o\cell \qc\intbl SHC \cell \qc\intbl C¹nh BS \cell \intbl \row }")
            End If
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2350")
            PrintLine(5, "\clbrdrb\brdrs\cellx3850")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5250")
            PrintLine(5, "\clbrdrb\brdrs\cellx6400")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7850")
            PrintLine(5, "\qc\intbl {\f0\fs28 TT\cell \qc\intbl §iÓm ®Çu \cell \qc\intbl §iÓm cuèi \cell \qc\intbl (m)\cell \qc\intbl (m)\cell \qc\intbl(m)\cell \intbl \row}")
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
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
                Print(5, canh(i).dd & " \cell \qc\intbl " & canh(i).dc & " \cell \qr\intbl ")
                ' In this table canh(i).s is printed unchanged in the measured column, and the
                ' final column is s + V(i + ngoc), as in the longer table.
                Print(5, VB6.Format(canh(i).s, txtS.Text) & " \cell \qc\intbl ")
                If V(i + ngoc) < 0 Then Print(5, VB6.Format(V(i + ngoc), txtS.Text) & " \cell \qr\intbl ")
                If V(i + ngoc) >= 0 Then Print(5, VB6.Format(V(i + ngoc), "+" & txtS.Text) & " \cell \qr\intbl ")
                PrintLine(5, VB6.Format(canh(i).s + V(i + ngoc), txtS.Text) & " \cell}")
            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        PrintLine(5, "\par }{\b\f0\fs28 B¶ng sai sè t­¬ng hç")
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")
        PrintLine(5, "\qc\intbl {\f0\fs28 C¹nh t­¬ng hç \cell \qc\intbl ChiÒu dµi \cell \qc\intbl Ph­¬ng vÞ \cell \qc\intbl ms/S \cell \qc\intbl m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}}  \cell \qc\intbl m(t.h) \cell \intbl \row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9600")
        PrintLine(5, "\qc\intbl {\f0\fs28 §iÓm ®Çu  \cell \qc\intbl \ §iÓm cuèi \cell \qc\intbl (m) \cell \qc\intbl o   '    "" \cell \qc\intbl \cell \qc\intbl "" \cell \qc\intbl (m) \cell \intbl \row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx1400")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2900")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9600")
        ' min starts far above any expected ratio and max1 and max2 start at zero, so the first
        ' pair normally sets all three. The strict comparisons below keep the earliest pair when
        ' later pairs tie.
        min = 999999999999999.0#
        max1 = 0
        max2 = 0
        stb = 0
        dem = 0
        ' DoHinhLuoi runs once before the loop, and the loop then reads ndohinh and dohinh
        ' starting from index 1, not 0.
        DoHinhLuoi()
        For i = 1 To ndohinh
            ' s, de, mi, se, fs and Fa are read after each tuongho call and are not assigned in
            ' this loop, so each row shows the values that call leaves. de, mi and se reuse the
            ' names the angle tables above also wrote.
            tuongho(dohinh(i).dd, dohinh(i).dc)
            dem = dem + 1
            If i = 1 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \pard \qc\intbl {\f0\fs28 ")
            End If
            Print(5, diem(dohinh(i).dd).Ten & " \cell \qc\intbl " & diem(dohinh(i).dc).Ten & " \cell \qr\intbl " & VB6.Format(System.Math.Sqrt(s), txtS.Text))
            Print(5, " \cell \qr\intbl " & VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, txtse.Text))
            ' The ratio Sqrt(s) / (mo * Sqrt(fs)) is rounded to hundreds by dividing by 100,
            ' rounding to a whole number and appending "00". A ratio of 45678 gives 456.78, rounds
            ' to 457 and prints 1/45700. Math.Round rounds halves to even, so 45650 prints
            ' 1/45600.
            PrintLine(5, " \cell \qr\intbl 1/" & CStr(System.Math.Round(System.Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0)) & "00 \cell \qr\intbl " & VB6.Format(mo * System.Math.Sqrt(Fa), txtse.Text) & "\cell " & VB6.Format(mo * System.Math.Sqrt(fs + Fa * s / ro / ro), txtS.Text) & " \cell}")
            ' The weakest pair by each measure is kept as two point indexes: the smallest ratio in
            ' d1 and c1, the largest mo*Sqrt(Fa) in d2 and c2, and the largest mo*Sqrt(fs +
            ' Fa*s/ro^2) in d3 and c3. The last expression equals the printed one, written with ro
            ' squared instead of two divisions.
            If min > Math.Sqrt(s) / (mo * Math.Sqrt(fs)) Then
                min = Math.Sqrt(s) / (mo * Math.Sqrt(fs))
                d1 = dohinh(i).dd
                c1 = dohinh(i).dc
            End If
            If max1 < mo * System.Math.Sqrt(Fa) Then
                max1 = mo * System.Math.Sqrt(Fa)
                d2 = dohinh(i).dd
                c2 = dohinh(i).dc
            End If
            If max2 < mo * System.Math.Sqrt(fs + Fa * s / ro ^ 2) Then
                max2 = mo * System.Math.Sqrt(fs + Fa * s / ro ^ 2)
                d3 = dohinh(i).dd
                c3 = dohinh(i).dc
            End If
        Next i
        stb = stb / dem
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, "\par }{\b\f0\fs28 KÕt qu¶ ®¸nh gi¸ ®é chÝnh x¸c")
        PrintLine(5, "\par }{\f0\fs28 ")
        PrintLine(5, "\par  1 . Sai sè trung ph­¬ng träng sè ®¬n vÞ . ")
        PrintLine(5, "\par             mo = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }} " & VB6.Format(mo, "0.000"))
        PrintLine(5, "\par  2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(iMax).Ten) & ")")
        PrintLine(5, "\par             mp = " & VB6.Format(max, txtXY.Text) & "(m).")
        PrintLine(5, "\par  3 . Sai sè trung ph­¬ng t­¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")")
        ' Uses the same round-to-hundreds step as the table rows, so this summary ratio matches
        ' the row of the pair named by d1 and c1.
        PrintLine(5, "\par             mS/S = 1/ " & CStr(Math.Round(min / 100, 0)) & "00")
        PrintLine(5, "\par  4 . Sai sè trung ph­¬ng ph­¬ng vÞ c¹nh yÕu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")")
        PrintLine(5, "\par             m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & VB6.Format(max1, txtse.Text) & """")
        PrintLine(5, "\par  5 . Sai sè trung ph­¬ng t­¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")")
        PrintLine(5, "\par             m(t.h) = " & VB6.Format(max2, txtS.Text) & "(m).")
        PrintLine(5, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a positive number, so a one-digit day has length 2 and
        ' gets a "0" prefix, while a two-digit day has length 3 and gets none; day 7 prints as 07.
        ' Months follow the same rule through xau2.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Month(Today))) = 3 Then xau2 = ""
        PrintLine(5, "\par                                            Ngµy " & xau1 & DateAndTime.Day(Today) & " Th¸ng " & xau2 & Month(Today) & " N¨m " & Year(Today))
        PrintLine(5, "\par        Ng­êi  thùc  hiÖn   ®o :..................................")
        PrintLine(5, "\par        Ng­êi tÝnh to¸n ghi sæ :.................................")
        ' Only the major and minor parts of the application version are printed.
        PrintLine(5, "\par        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(5, "\par     ----------------------ooo0ooo -------------------------")
        ' The first brace closes the text group opened after the summary heading, and the second
        ' closes the outer rtf group. Both must be written before FileClose for the file to hold
        ' complete RTF.
        PrintLine(5, "\par}}")
        FileClose(5)
        ' Exit Sub keeps a successful run from falling into the handler, which would otherwise
        ' close the file again, show an empty message and set Coloi.
        Exit Sub
LoiGhiTep:
        FileClose(5)
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Coloi = True
    End Sub
#End Region

End Class
