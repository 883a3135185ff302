' Streams a multi-section RTF report to one fixed file through file number 5, using the VB Print
' and PrintLine calls. The sections appear in a fixed order: the input counts and accuracies, the
' start-point coordinates, the start bearings, the adjusted coordinates with their errors, the
' coordinate shifts, the adjusted angles and distances, the point-pair table and a closing
' summary. Counts such as npvi, ngoc and ncanh, together with Check1, decide which sections are
' written. The code converts angles to degrees, minutes and seconds and derives the error figures,
' but reads every adjusted value from shared arrays. The pair table calls DoHinhLuoi and then
' tuongho for each pair before reading its results.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmBsmbtd
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes the adjustment report as RTF under My Documents\CalviMex. It reads the form fields
    ''' and the shared results (diem, V, R, X, mo and the counts) as they stand, so it must run
    ''' after those are filled.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        ' A failing statement jumps to the handler at the end, which shows the error, closes
        ' the file and sets Coloi for the caller. The folder is created first when it does not exist.
        On Error GoTo LoiGhiTep

        ' CreateDirectory does nothing when the folder already exists, so the report is written to
        ' the same path on every run.
        My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalviMex")
        ' Output mode replaces any earlier report. The content is RTF even though the extension is
        ' .doc. Every later write uses the hard-coded number 5, so any other code holding file
        ' number 5 open at the same time would make this call fail and send control to the
        ' handler.
        FileOpen(5, My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\CalviMex\KQBSMBTD.doc", OpenMode.Output)
        ' Opens the outer RTF group, which stays open until the closing braces near the end. The
        ' line also sets the font table, page size and margins in twips, and a centred footer
        ' whose PAGE field numbers each page.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss .VnTime;}{\f1\fswiss .VnTimeH;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(5, "\par }{\b\f1\fs28     KÕt qu¶ b×nh sai l­íi mÆt b»ng tù do")
        ' Each heading or block starts with "\par }{". This closes the formatting group the
        ' previous line left open and opens a new one, so the braces stay balanced only if this
        ' pattern is kept.
        PrintLine(5, "\par }{")
        PrintLine(5, "\par }{\b\i\f0\fs28 Tªn c«ng tr×nh :  " & txttenluoi.Text)
        PrintLine(5, "\par }{")
        PrintLine(5, "\par }{\b\f0\fs28 Sè liÖu khëi tÝnh")
        PrintLine(5, "\par }{\f0\fs28   + Sè ®iÓm khëi tÝnh   : " & sdg)
        PrintLine(5, "\par   + Sè ®iÓm míi lËp   : " & sdm)
        PrintLine(5, "\par   + Sè ph­¬ng vÞ gèc : " & npvi)
        PrintLine(5, "\par   + Sè gãc ®o             : " & ngoc)
        PrintLine(5, "\par   + Sè c¹nh ®o           : " & ncanh)
        ' The Word SYMBOL field draws one glyph from the Symbol font. The doubled quotes at the
        ' end write a single quote character after the value as the seconds mark.
        If npvi <> 0 Then PrintLine(5, "\par   + Sai sè ®o p.vÞ       : m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & ma & """")
        If ngoc <> 0 Then PrintLine(5, "\par   + Sai sè ®o gãc       : m{\field{\*\fldinst SYMBOL 98 \\f ""Symbol"" \\s 14}} = " & mb & """")
        ' The distance-accuracy line is written only when CboSSCanh holds one of the two exact
        ' strings tested here and there are measured distances. Any other text leaves the line
        ' out.
        If ncanh <> 0 And CboSSCanh.Text = "mD=+/-(a+b.ppm)" Then PrintLine(5, "\par   + Sai sè ®o c¹nh     : mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}(" & msa & "+" & msb & ".ppm) mm")
        ' The \super groups raise a 2 after msa and after msb, so the formula prints with squared
        ' terms.
        If ncanh <> 0 And CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" Then PrintLine(5, "\par   + Sai sè ®o c¹nh     : mS = {\field{\*\fldinst SYMBOL 177 \\f ; Symbol; }{\fldrslt }}sqr(" & msa & "}{\fs28\super\insrsid12857147 2}{\fs28+" & msb & "}{\fs28\super\insrsid12857147 2}{\fs28.ppm) mm")
        ' The projection height and method are written only when Check1 is ticked and at least one
        ' distance was measured.
        If Check1.CheckState = 1 And ncanh <> 0 Then PrintLine(5, "\par   + §é cao mÆt chiÕu: Ho=" & txtHo.Text & " (m)")
        If Check1.CheckState = 1 And ncanh <> 0 Then PrintLine(5, "\par   + PhÐp chiÕu " & CboPhepchieu.Text)
        PrintLine(5, "\par")
        PrintLine(5, "\par }{\b\f0\fs28 B¶ng täa ®é c¸c khëi tÝnh")
        PrintLine(5, "\par}")
        ' \trowd starts a row definition and each \cellx gives a cell's right edge in twips. The
        ' number of \cellx entries must match the number of \cell marks in the row text, which is
        ' four here. The first definition serves the header row, and the repeated one below serves
        ' the data rows.
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\qc\intbl {\f0\fs28 STT \cell \qc\intbl Tªn ®iÓm\cell \qc\intbl X(m)\cell \qc\intbl Y(m)\cell \intbl \row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        ' Writes nd - sdm rows taken from the grid BangNhapdiemgoc, using cell 0 for the name and
        ' cells 1 and 2 for the coordinates. Each row's \row mark is written by the next
        ' iteration, or by the line after the loop, so that trailing line must remain.
        For i = 0 To nd - sdm - 1
            If i = 0 Then
                Print(5, "\pard \qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\pard \intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###"))
            ' Val turns non-numeric cell text into 0. A cell whose Value is Nothing makes ToString
            ' throw, which jumps to the handler. Coordinates use the pattern typed into txtXY.
            Print(5, " \cell \qc\intbl " & Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString()) & " \cell \qr\intbl " & Format(Val(BangNhapdiemgoc.Rows(i).Cells(1).Value), txtXY.Text) & " \cell  \qr\intbl " & Format(Val(BangNhapdiemgoc.Rows(i).Cells(2).Value), txtXY.Text))
            PrintLine(5, " \cell }")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        '---PHUONGVI
        If npvi <> 0 Then
            PrintLine(5, "\par }{\b\f0\fs28 B¶ng gãc ph­¬ng vÞ khëi tÝnh")
            PrintLine(5, "\par}")
            ' This table uses three row definitions with selective borders. The first two header
            ' rows read as one tall header, and the third definition is used for the data rows.
            PrintLine(5, "\par \trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrr\brdrs\cellx5600")
            PrintLine(5, "\pard \qc\intbl {\f0\fs28 S \cell H­íng \cell Gãc ph­¬ng vÞ \cell \pard \intbl \row }")
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            ' Doubling the quote inside the VB string writes one quote character, the seconds
            ' symbol, in the unit row.
            PrintLine(5, "\pard \qc\intbl {\f0\fs28 T T \cell \ §øng - Ng¾m \cell o    '    ""   \cell \pard \intbl \row }")
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3500")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
            For i = 0 To npvi - 1
                ' Converts radians to degrees, minutes and seconds, truncating with Fix. For
                ' example, 45.5125 degrees gives de = 45 and 0.5125 × 60 = 30.75, so mi = 30 and
                ' se = 0.75 × 60 = 45. For a negative angle, Fix truncates toward zero, so all
                ' three parts come out negative.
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
                ' A Symbol-font glyph is placed between the first and second point names of the
                ' bearing.
                Print(5, Trim(pvi(i).dd) & "{\insrsid397674 {\field{\*\fldinst SYMBOL 174 \\f ""Symbol"" \\s 10}{\fldrslt\f3\fs20}}}" & pvi(i).dc & " \cell \pard \qr\intbl ")
                ' The seconds use the pattern in txtse, so the user controls how many decimals
                ' appear.
                PrintLine(5, VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, txtse.Text) & " \cell }")
            Next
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
        ' Prints one row for each of the nd points. Mx is mo × √R(2i + ir(2i)), My uses index 2i +
        ' 1 in the same way, and Mp is mo times the square root of both terms added. For example,
        ' with mo = 1.2 and terms of 0.0009 and 0.0016, the row shows Mx = 0.036, My = 0.048 and
        ' Mp = 0.06.
        For i = 0 To nd - 1
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl ")
            Print(5, diem(i).Ten & " \cell \qr\intbl " & VB6.Format(diem(i).X, txtXY.Text) & " \cell \qr\intbl " & VB6.Format(diem(i).Y, txtXY.Text))
            PrintLine(5, " \cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i))), txtXY.Text) & "\cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + 1 + ir(2 * i + 1))), txtXY.Text) & "\cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), txtXY.Text) & " \cell}")
        Next
        PrintLine(5, "\intbl \row\pard {\f0\fs28 ")
        PrintLine(5, "\par }{\b\f0\fs28 §¸nh gi¸ ®é lÖch täa ®é ®iÓm")
        PrintLine(5, "\par ")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        PrintLine(5, "\qc\intbl {\f0\fs28 STT \cell \qc\intbl Tªn ®iÓm\cell \qc\intbl Qx(mm)\cell \qc\intbl Qy(mm) \cell Q(mm)\cell \intbl \row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        ' Covers only points sdm through nd - 1, numbering the rows from 1 by subtracting sdm.
        ' X(2i) and X(2i + 1) are multiplied by 1000 to print millimetres, and the last column is
        ' their planar length. For example, values of 0.003 and 0.004 print as 3.00, 4.00 and
        ' 5.00.
        For i = sdm To nd - 1
            If i = sdm Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1 - sdm, "###") & " \cell \qc\intbl ")
            Print(5, diem(i).Ten & " \cell \qr\intbl " & VB6.Format(1000 * X(2 * i), "#0.00") & " \cell \qr\intbl " & VB6.Format(1000 * X(2 * i + 1), "#0.00"))
            PrintLine(5, " \cell \qr\intbl " & VB6.Format(1000 * Math.Sqrt(Math.Pow(X(2 * i), 2) + Math.Pow(X(2 * i + 1), 2)), "#0.00") & " \cell}")
        Next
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
            For i = 0 To ngoc - 1
                ' Starts from the measured angle in degrees, minutes and seconds. It then adds
                ' V(i) divided by 3600, so V(i) is treated as seconds. For example, 45.5125
                ' degrees with V = -2.5 becomes 45 degrees, 30 minutes and 42.5 seconds for the
                ' adjusted angle.
                deg = goc(i).rad * 180 / Pi
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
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
                ' The two tests are complementary, so exactly one of them finishes the row. A
                ' non-negative correction gets a literal "+" in its format, and a negative one
                ' already shows its own minus sign.
                If V(i) < 0 Then
                    PrintLine(5, " \cell \qr\intbl " & VB6.Format(V(i), txtse.Text) & " \cell \qr\intbl " & VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, txtse.Text) & " \cell }")
                End If
                If V(i) >= 0 Then
                    PrintLine(5, " \cell \qr\intbl " & VB6.Format(V(i), "+" & txtse.Text) & " \cell \qr\intbl " & VB6.Format(de1, "#00") & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, txtse.Text) & " \cell }")
                End If
            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        '---- Xuat ket qua tri do Canh ----
        If ncanh <> 0 And Check1.CheckState <> 0 Then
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
            ' Only the header text of the fifth column changes here. The UTM label is used
            ' whenever the trimmed projection text is anything other than exactly GAUSS.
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
                ' canh(i).s already includes ds1(i) and ds2(i), so the first column subtracts
                ' them. For example, s = 1000.050 with ds1 = 0.020 and ds2 = -0.010 prints
                ' 1000.040. The adjusted length is canh(i).s + V.
                Print(5, VB6.Format(canh(i).s - ds1(i) - ds2(i), txtS.Text) & " \cell \qr\intbl ")
                Print(5, VB6.Format(ds1(i), txtS.Text) & " \cell \qr\intbl ")
                Print(5, VB6.Format(ds2(i), txtS.Text) & " \cell \qr\intbl ")
                If V(i + ngoc) < 0 Then
                    Print(5, VB6.Format(V(i + ngoc), txtS.Text) & " \cell \qr\intbl ")
                End If
                If V(i + ngoc) >= 0 Then
                    Print(5, VB6.Format(V(i + ngoc), "+" & txtS.Text) & " \cell \qr\intbl ")
                End If
                PrintLine(5, VB6.Format(canh(i).s + V(i + ngoc), txtS.Text) & " \cell}")
            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        '---- Xuat ket qua tri do Canh khi khong chieu ----
        If ncanh <> 0 And Check1.CheckState = 0 Then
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
                Print(5, VB6.Format(canh(i).s, txtS.Text) & " \cell \qc\intbl ")
                If V(i + ngoc) < 0 Then
                    Print(5, VB6.Format(V(i + ngoc), txtS.Text) & " \cell \qr\intbl ")
                End If
                If V(i + ngoc) >= 0 Then
                    Print(5, VB6.Format(V(i + ngoc), "+" & txtS.Text) & " \cell \qr\intbl ")
                End If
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
        ' min starts very large and max1 and max2 start at zero, so the first pair always replaces
        ' all three.
        min = 999999999999999
        max1 = 0
        max2 = 0
        stb = 0
        dem = 0
        ' Must run before the loop, which reads ndohinh and dohinh starting from index 1.
        DoHinhLuoi()
        For i = 1 To ndohinh
            ' s, de, mi, se, fs and Fa are printed as they stand after this call. √s fills the
            ' length column, and de, mi and se fill the angle column.
            tuongho(dohinh(i).dd, dohinh(i).dc)
            dem = dem + 1
            If i = 1 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \pard \qc\intbl {\f0\fs28 ")
            End If
            Print(5, diem(dohinh(i).dd).Ten & " \cell \qc\intbl " & diem(dohinh(i).dc).Ten & " \cell \qr\intbl " & VB6.Format(Math.Sqrt(s), txtS.Text))
            Print(5, " \cell \qr\intbl " & VB6.Format(de, "#00") & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, txtse.Text))
            ' The relative error is rounded to hundreds by dividing by 100, rounding, and
            ' appending "00". For example, a ratio of 12345.6 becomes 123.456, rounds to 123, and
            ' prints as 1/12300. Math.Round rounds exact halves to the even value.
            PrintLine(5, " \cell \qr\intbl 1/" & CStr(Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0)) & "00 \cell \qr\intbl " & VB6.Format(mo * Math.Sqrt(Fa), txtse.Text) & "\cell " & VB6.Format(mo * Math.Sqrt(fs + Fa * s / ro / ro), txtS.Text) & " \cell}")
            ' Keeps the pair with the smallest length ratio, the largest mo·√Fa, and the largest
            ' mo·√(fs + Fa·s/ro²). The strict comparisons mean that in a tie the earlier pair
            ' wins. The indices d1 to c3 are used as point indices in the summary.
            If min > Math.Sqrt(s) / (mo * Math.Sqrt(fs)) Then
                min = Math.Sqrt(s) / (mo * Math.Sqrt(fs))
                d1 = dohinh(i).dd
                c1 = dohinh(i).dc
            End If
            If max1 < mo * Math.Sqrt(Fa) Then
                max1 = mo * Math.Sqrt(Fa)
                d2 = dohinh(i).dd
                c2 = dohinh(i).dc
            End If
            If max2 < mo * Math.Sqrt(fs + Fa * s / (ro * ro)) Then
                max2 = mo * Math.Sqrt(fs + Fa * s / (ro * ro))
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
        ' iMax and max are not computed in this method, so the summary shows whatever values they
        ' hold when this runs.
        PrintLine(5, "\par  2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(iMax).Ten) & ")")
        PrintLine(5, "\par             mp = " & VB6.Format(max, txtXY.Text) & "(m).")
        PrintLine(5, "\par  3 . Sai sè trung ph­¬ng t­¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")")
        ' Uses the same hundreds rounding as the table column, applied to the smallest ratio
        ' found.
        PrintLine(5, "\par             mS/S = 1/ " & CStr(Math.Round(min / 100, 0)) & "00")
        PrintLine(5, "\par  4 . Sai sè trung ph­¬ng ph­¬ng vÞ c¹nh yÕu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")")
        PrintLine(5, "\par             m{\field{\*\fldinst SYMBOL 97 \\f ""Symbol"" \\s 14}} = " & VB6.Format(max1, txtse.Text) & """")
        PrintLine(5, "\par  5 . Sai sè trung ph­¬ng t­¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")")
        PrintLine(5, "\par             m(t.h) = " & VB6.Format(max2, txtS.Text) & "(m).")
        PrintLine(5, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a positive number, so a length of 2 means one digit. For
        ' example, day 7 becomes " 7", gets a "0" prefix, and prints as 07.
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
        ' Closes the last open group and the outer RTF group opened at the start.
        PrintLine(5, "\par}}")
        FileClose(5)
        ' Leaves before the label, so a successful run neither shows a message nor sets Coloi.
        Exit Sub
LoiGhiTep:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        FileClose(5)
        Coloi = True

    End Sub

End Class
