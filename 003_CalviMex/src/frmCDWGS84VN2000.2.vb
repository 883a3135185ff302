' Builds a landscape RTF report of a coordinate conversion and writes it to a .doc file under the
' user's documents folder. The report has a title naming the old and new systems, a parameter
' table, a point table copied from Table1, and a closing line with the date and the version.
' GhiKetQuaRaTepWord reads all of its input from form state: cboHecu, cboHemoi, the meridian and
' projection controls, the point count nd and the grid Table1. It writes every line through file
' number 5, so nothing else may use that number while it runs. ChuoiRTF prepares each grid cell so
' that its text cannot break the RTF group structure.
Imports System.IO.StringReader
Imports System.Drawing.Printing
Imports Microsoft
Partial Friend Class frmCDWGS84VN2000
    Inherits Form
#Region "Đưa kết quả vào Word"

    ''' <summary>Set when the report cannot be written, e.g. its file is still open in Word.</summary>
    Dim Coloi As Boolean

    ''' <summary>
    ''' Writes the whole document from top to bottom in one pass. The RTF is built as raw text, so
    ''' every opening brace must be matched by a closing brace in a later Print or PrintLine. The
    ''' order of the writes cannot change without breaking that pairing.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        ' A failing statement stops the report, tells the user the reason, closes file 5 and sets
        ' Coloi, so Command1_Click shows no report.
        On Error GoTo LoiGhiTep
        Dim Vtu, d, m As String
        Dim A() As String
        Vtu = "" : d = "" : m = ""
        ' A has indexes 0 to ColumnCount, and index 0 is never filled. Column 0 of Table1 appears
        ' under the "điểm" header instead. The header rows later read up to A(6), A(5) or A(4), so
        ' Table1 needs at least that many columns; with fewer, the index error jumps to LoiGhiTep.
        ReDim A(Table1.ColumnCount)
        ' Builds one coordinate-column label per grid column after the first. A label is kept as
        ' gLeft of the trimmed header text with length 1.
        For i = 1 To Table1.ColumnCount - 1
            A(i) = gLeft(Trim(Table1.Columns(i).HeaderCell.Value), 1)
            ' A B or L label gains a degree mark (superscripted "o"), a minute mark and a second
            ' mark, each followed by spaces. The doubled quote inside the VB literal writes a
            ' single " as the seconds sign.
            If A(i) = "B" Then : A(i) = A(i) & " ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "")" : End If
            If A(i) = "L" Then : A(i) = A(i) & " ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "")" : End If
            ' H, X and Y labels gain metres. Any other label is printed without a unit.
            If A(i) = "H" Then : A(i) = A(i) & " (m)" : End If
            If A(i) = "X" Then : A(i) = A(i) & " (m)" : End If
            If A(i) = "Y" Then : A(i) = A(i) & " (m)" : End If
        Next
        ' Output mode truncates an existing report. The CalviMex folder under the user's documents
        ' must already exist. The content is RTF even though the extension is .doc.
        FileOpen(5, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQCDWGS84VN2000.doc", OpenMode.Output) 'Chuyển UNICODE sang TVCP 1258 (Tiếng Việt, tức Latin 5)
        ' Opens the document and sets the page in twips: 16840 × 11907 is A4 turned landscape. It
        ' also opens a centred footer that shows the PAGE field. The footer group is left open
        ' here and is closed by the "}" at the start of the next line.
        PrintLine(5, UnicodeToRTF("{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw16840\paperh11907\margl1418\margr1021\margt1134\margb1134 \lndscpsxn {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -"))
        ' Each heading line starts with "\par }" to close the group opened by the previous line's
        ' "{". It then opens a new bold 14 pt group (\fs28 is in half-points).
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28      KẾT QUẢ CHUYỂN ĐỔI TỌA ĐỘ " & cboHecu.Text & " SANG " & cboHemoi.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Các chỉ tiêu kỹ thuật"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm tính chuyển : " & CStr(nd)))
        ' Starts the parameter table with a row of three bordered cells, ending at 2800, 4600 and
        ' 6800 twips. Each \cellx value is the right edge of a cell, measured from the left
        ' margin.
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        ' Writes the header row and closes it with \row.
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Thông số \cell \qc\intbl Tọa độ cũ \cell \qc\intbl Tọa độ mới \cell \intbl \row }"))
        ' Defines the row layout again for the body rows. The rows that follow (coordinate system,
        ' meridian, projection) reuse it, because each one is closed with "\intbl \row" at the
        ' start of the next write.
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        ' This row is left open. The branch below emits its \row together with the next row's
        ' cells.
        PrintLine(5, UnicodeToRTF("\pard \ql\intbl {\f0\fs28 Hệ tọa độ \cell \qc\intbl " & cboHecu.Text & " \cell \qc\intbl " & cboHemoi.Text & " \cell }"))
        ' A central-meridian combo that is enabled means that system shows degrees and minutes. A
        ' disabled side shows dashes instead. The four branches cover every enabled/disabled pair,
        ' and each one ends the projection row with "\intbl \row \pard {}".
        If cboKTtruccu.Enabled Then
            If cboKTtrucmoi.Enabled Then
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl " & txtDocu.Text & "{\f113\super\insrsid3436506 o} " & txtPhutcu.Text & "' \cell \qc\intbl " & txtDomoi.Text & "{\f113\super\insrsid3436506 o} " & txtPhutmoi.Text & "' \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                ' Print adds no line break, so the projection cell text continues the line written
                ' above it. A zone text other than "3*" or "6*" leaves the cell empty.
                If CboMuichieucu.Text = "3*" Then Print(5, " UTM 3{\f113\super\insrsid3436506 o}")
                If CboMuichieucu.Text = "6*" Then Print(5, " UTM 6{\f113\super\insrsid3436506 o}")
                If CboMuichieumoi.Text = "3*" Then Print(5, " \cell \qc\intbl  UTM 3{\f113\super\insrsid3436506 o} \cell }")
                If CboMuichieumoi.Text = "6*" Then Print(5, " \cell \qc\intbl  UTM 6{\f113\super\insrsid3436506 o} \cell }")
                ' Closes the projection row, which is the last row of the parameter table. The
                ' \pard then leaves table mode.
                Print(5, "\intbl \row \pard {} ")
            Else
                ' Only the old system has a meridian, so the new-system cells show dashes.
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl " & txtDocu.Text & "{\f113\super\insrsid3436506 o} " & txtPhutcu.Text & "' \cell \qc\intbl ---------- \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                If CboMuichieucu.Text = "3*" Then Print(5, " UTM 3{\f113\super\insrsid3436506 o}")
                If CboMuichieucu.Text = "6*" Then Print(5, " UTM 6{\f113\super\insrsid3436506 o}")
                Print(5, " \cell \qc\intbl ---------- \cell }")
                Print(5, "\intbl \row \pard {} ")
            End If
        Else
            ' Only the new system has a meridian, so the old-system cells show dashes.
            If cboKTtrucmoi.Enabled Then
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl ---------- \cell \qc\intbl " & txtDomoi.Text & "{\f113\super\insrsid3436506 o} " & txtPhutmoi.Text & "' \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                Print(5, "----------")
                If CboMuichieumoi.Text = "3*" Then Print(5, " \cell \qc\intbl  UTM 3{\f113\super\insrsid3436506 o} \cell }")
                If CboMuichieumoi.Text = "6*" Then Print(5, " \cell \qc\intbl  UTM 6{\f113\super\insrsid3436506 o} \cell }")
                Print(5, "\intbl \row \pard {} ")
            Else
                ' Neither system has a meridian, so both columns show dashes.
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl ----------' \cell \qc\intbl ---------- \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                Print(5, "----------")
                Print(5, " \cell \qc\intbl ---------- \cell }")
                Print(5, "\intbl \row \pard {} ")
            End If
        End If
        ' This block and the one starting at "cboHecu.SelectedIndex < 4" test opposite conditions,
        ' so exactly one point table is written. With index 4 or higher the old system takes three
        ' coordinate columns, ending at 4500, 6900 and 8300. Below 4 it takes two, ending at 4500
        ' and 6800.
        If cboHecu.SelectedIndex >= (4) Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ điểm tính chuyển"))
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            ' First header row. Its cells have top, left and right borders but no bottom border,
            ' so "Tọa độ trong hệ cũ" and "Tọa độ trong hệ mới" look like they span the unit row
            ' below them.
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
            ' The new system's index sets its column count the same way: three columns (10500,
            ' 12900, 14300) or two (10500, 12900).
            If cboHemoi.SelectedIndex >= (4) Then
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ trong hệ cũ \cell \qc\intbl Tọa độ trong hệ mới \cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                ' Second header row, with side borders only, which holds "TT", "điểm" and the unit
                ' labels from A.
                PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6900")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12900")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
                ' Three old and three new coordinate columns, so A(1) to A(6) fill the eight
                ' cells.
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " & A(1) & "\cell \qc\intbl " & A(2) & "\cell \qc\intbl " & A(3) & "\cell \qc\intbl " & A(4) & "\cell \qc\intbl " & A(5) & "\cell \qc\intbl " & A(6) & "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                ' Data row layout with all four borders. Every point row reuses it.
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6900")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12900")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx14300")
            Else
                ' Only two new-coordinate columns, so the table ends at 12900 twips and the unit
                ' row uses A(1) to A(5).
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12900")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ trong hệ cũ \cell \qc\intbl Tọa độ trong hệ mới \cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6900")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12900")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " & A(1) & "\cell \qc\intbl " & A(2) & "\cell \qc\intbl " & A(3) & "\cell \qc\intbl " & A(4) & "\cell \qc\intbl " & A(5) & "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6900")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12900")
            End If
            ' Writes one row per converted point. Table1 must hold at least nd rows.
            For i = 0 To nd - 1
                ' The first row has no row before it to close. Each later row first emits "\intbl
                ' \row" to end the previous one, and the final row is closed after the loop.
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                ' Assigning the integer to the String variable makes the sequence number, starting
                ' at "1" for i = 0.
                Vtu = i + 1
                ' Adds one cell per grid column. For example, the row "1\cell \qc\intbl P1\cell
                ' ..." puts the sequence number under TT and column 0 under "điểm".
                For j = 0 To Table1.ColumnCount - 1
                    Vtu = Vtu & "\cell \qc\intbl " & ChuoiRTF(Table1.Rows(i).Cells(j).Value)
                Next
                Print(5, UnicodeToRTF(Vtu & "\cell }"))
            Next
            ' Closes the last point row. With nd = 0 the loop writes nothing, and only this
            ' closing markup follows the header rows.
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' Layout with two old-coordinate columns. The old block spans 2300 to 6800, so the new
        ' columns start after 6800.
        If cboHecu.SelectedIndex < 4 Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ điểm tính chuyển"))
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")
            ' Three new-coordinate columns, ending at 9000, 11300 and 12800, so the unit row needs
            ' A(1) to A(5).
            If cboHemoi.SelectedIndex >= (4) Then
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12800")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ trong hệ cũ \cell \qc\intbl Tọa độ trong hệ mới \cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9000")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx11300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12800")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " & A(1) & "\cell \qc\intbl " & A(2) & "\cell \qc\intbl " & A(3) & "\cell \qc\intbl " & A(4) & "\cell \qc\intbl " & A(5) & "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9000")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx11300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12800")
            Else
                ' Two new-coordinate columns, so the table ends at 11300 and the unit row needs
                ' A(1) to A(4).
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx11300")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ trong hệ cũ \cell \qc\intbl Tọa độ trong hệ mới \cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9000")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx11300")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " & A(1) & "\cell \qc\intbl " & A(2) & "\cell \qc\intbl " & A(3) & "\cell \qc\intbl " & A(4) & "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9000")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx11300")
            End If
            For i = 0 To nd - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                Vtu = i + 1
                For j = 0 To Table1.ColumnCount - 1
                    Vtu = Vtu & "\cell \qc\intbl " & ChuoiRTF(Table1.Rows(i).Cells(j).Value)
                Next
                Print(5, UnicodeToRTF(Vtu & "\cell }"))
            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' Leaves the table and opens the 14 pt group for the closing lines. That group is closed
        ' by "\par}}" at the end.
        PrintLine(5, "\par }{\f0\fs28 ")
        PrintLine(5, "\par          ---------------------------------------------------------")
        ' Str puts a leading space before a positive number, so a one-digit day has length 2 and
        ' is given a leading "0". For example, Str(5) = " 5" gives "05", while Str(12) = " 12" has
        ' length 3 and stays "12". The month is padded the same way.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then d = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then d = ""
        If Len(Str(DateAndTime.Month(Today))) = 2 Then m = "0"
        If Len(Str(DateAndTime.Month(Today))) = 3 Then m = ""
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & d & DateAndTime.Day(Today) & " tháng " & m & DateAndTime.Month(Today) & " năm " & DateAndTime.Year(Today)))
        ' The version is written as major.minor only, from the running assembly's version.
        PrintLine(5, UnicodeToRTF("\par            Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par          ----------------------ooo0ooo -------------------------")
        ' "\par}}" closes the last body group and then the \rtf group opened on the first line.
        PrintLine(5, "\par}}")
        ' The file is closed before returning. Command1_Click can then show the report without the
        ' file still being held open.
        FileClose(5)
        Exit Sub
LoiGhiTep:
        ' FileClose runs before the message box, so the handle is released even when the failure
        ' happened partway through writing. The file may be left holding a partial report.
        FileClose(5)
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Thông báo")
        Coloi = True
    End Sub

    ''' <summary>
    ''' Cell text with backslashes and braces escaped, so it cannot end or open an RTF group.
    ''' </summary>
    Private Function ChuoiRTF(ByVal GiaTri As Object) As String
        ' Convert.ToString turns an empty cell value into an empty string. Backslashes are
        ' replaced first; otherwise the backslashes added to escape the braces would themselves be
        ' doubled. For example, "a{b}" becomes "a\{b\}".
        Return Convert.ToString(GiaTri).Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
    End Function
#End Region
End Class
