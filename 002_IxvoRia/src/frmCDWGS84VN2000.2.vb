' Writes the coordinate conversion report as an RTF document, using the form's combo boxes, text
' boxes, nd and the rows of Table1. One column heading per Table1 column is built first. The
' method then writes the header, the parameter table and the point table through file number 5 in
' a fixed order. The point table's column layout depends on whether each system's SelectedIndex is
' below 4 or not, and a dated signature closes the report. The writes must keep their order,
' because an RTF group or table row opened by one write is closed by a later one. ChuoiRTF escapes
' cell values, and any error jumps to a handler that closes the file, shows the reason and sets
' Coloi.
Imports VB = Microsoft.VisualBasic
Imports System.IO                                  'Khai bao thu vien de doc file dang text
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    ''' <summary>Set when the report cannot be written, e.g. its file is still open in Word.</summary>
    Dim Coloi As Boolean

    ''' <summary>
    ''' Writes the conversion report as RTF into a .doc file that Word opens. Each run overwrites
    ''' the file. A failing statement stops the report, closes file 5, tells the user the reason and
    ''' sets Coloi, so Command1_Click offers no report.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        ' Any failing statement from here on jumps to LoiGhiTep, including FileOpen and a Table1
        ' lookup out of range, so the file may already hold part of the report when the message
        ' appears.
        On Error GoTo LoiGhiTep
        ' temp holds one heading per Table1 column, and index 0 stays unused because column 0 sits
        ' under the "điểm" heading; the widest header reads up to temp(6), which needs a
        ' ColumnCount of at least six.
        Dim temp(Table1.ColumnCount) As String
        ' dem collects the text of one data row, and ngay and thang hold the leading zero used to
        ' pad the date.
        Dim dem As String
        Dim NgayThang As String
        Dim ngay As String
        Dim thang As String
        dem = ""
        NgayThang = ""
        ngay = ""
        thang = ""
        ' Only the letters B, L, H, X and Y get a unit; any other heading is printed as its bare
        ' single letter.
        For i = 1 To Table1.ColumnCount - 1
            temp(i) = mdString.gLeft(Trim(Table1.Columns(i).HeaderCell.Value), 1)
            ' B and L receive a superscript o for degrees, then a minute mark and a seconds mark
            ' (the doubled quote in the literal is one quote character), while H, X and Y receive
            ' metres.
            If temp(i) = "B" Then temp(i) = temp(i) & " ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "")"
            If temp(i) = "L" Then temp(i) = temp(i) & " ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "")"
            If temp(i) = "H" Then temp(i) = temp(i) & " (m)"
            If temp(i) = "X" Then temp(i) = temp(i) & " (m)"
            If temp(i) = "Y" Then temp(i) = temp(i) & " (m)"

        Next
        ' FileOpen creates or truncates the file but not the CalviMex folder. File number 5 must
        ' be free when this runs.
        FileOpen(5, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\KQCDWGS84VN2000.doc", OpenMode.Output)
        ' f0 is used for all body text, and the page is made wider than tall with \lndscpsxn for
        ' the wide point table. The footer centres the page number through a PAGE field and is
        ' left open, so the "}" at the start of the next write closes it.
        PrintLine(5, UnicodeToRTF("{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " + "\paperw16840\paperh11907\margl1418\margr1021\margt1134\margb1134 \lndscpsxn {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -"))
        ' Each write from here closes the group the previous write left open with "}" and opens a
        ' new one with "{", so dropping or reordering a write unbalances the braces and the rest
        ' of the document is misread.
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28      KẾT QUẢ CHUYỂN ĐỔI TỌA ĐỘ " + cboHecu.Text + " SANG " + cboHemoi.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Các chỉ tiêu kỹ thuật"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm tính chuyển : " + CStr(nd)))
        ' \trowd starts a row definition, and each \cellx gives a cell's right edge in twips, so
        ' the three cells end at 2800, 4600 and 6800.
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Thông số \cell \qc\intbl Tọa độ cũ \cell \qc\intbl Tọa độ mới \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        ' This row ends with "\cell }" but no \row, and the next write in every branch begins with
        ' "\pard \intbl \row", which ends it.
        PrintLine(5, UnicodeToRTF("\pard \ql\intbl {\f0\fs28 Hệ tọa độ \cell \qc\intbl " + Me.cboHecu.Text + " \cell \qc\intbl " + Me.cboHemoi.Text + " \cell }"))
        ' A side shows its central meridian and zone only when its combo is enabled, and a
        ' disabled side gets dashes; all four branches write the same two rows.
        If cboKTtruccu.Enabled = True Then
            If cboKTtrucmoi.Enabled = True Then
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl " + txtDocu.Text + "{\f113\super\insrsid3436506 o} " + txtPhutcu.Text + "' \cell \qc\intbl " + txtDomoi.Text + "{\f113\super\insrsid3436506 o} " + txtPhutmoi.Text + "' \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                ' Only the texts "3*" and "6*" produce a zone label.
                If CboMuichieucu.Text = "3*" Then Print(5, " UTM 3{\f113\super\insrsid3436506 o}")
                If CboMuichieucu.Text = "6*" Then Print(5, " UTM 6{\f113\super\insrsid3436506 o}")
                If CboMuichieumoi.Text = "3*" Then Print(5, " \cell \qc\intbl " & " UTM 3{\f113\super\insrsid3436506 o} \cell }")
                If CboMuichieumoi.Text = "6*" Then Print(5, " \cell \qc\intbl " & " UTM 6{\f113\super\insrsid3436506 o} \cell }")
                ' \row ends the projection row and \pard leaves the table before the point table
                ' starts.
                Print(5, "\intbl \row \pard {} ")
            Else
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl " + txtDocu.Text + "{\f113\super\insrsid3436506 o} " + txtPhutcu.Text + "' \cell \qc\intbl ---------- \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                If CboMuichieucu.Text = "3*" Then Print(5, " UTM 3{\f113\super\insrsid3436506 o}")
                If CboMuichieucu.Text = "6*" Then Print(5, " UTM 6{\f113\super\insrsid3436506 o}")
                Print(5, " \cell \qc\intbl " & "---------- \cell }")
                Print(5, "\intbl \row \pard {} ")
            End If
        Else
            If cboKTtrucmoi.Enabled = True Then
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl ---------- \cell \qc\intbl " + txtDomoi.Text + "{\f113\super\insrsid3436506 o} " + txtPhutmoi.Text + "' \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                ' The old side's projection cell gets dashes, and the new side's cell follows only
                ' for "3*" or "6*".
                Print(5, "----------")
                If CboMuichieumoi.Text = "3*" Then Print(5, " \cell \qc\intbl " & " UTM 3{\f113\super\insrsid3436506 o} \cell }")
                If CboMuichieumoi.Text = "6*" Then Print(5, " \cell \qc\intbl " & " UTM 6{\f113\super\insrsid3436506 o} \cell }")
                Print(5, "\intbl \row \pard {} ")
            Else
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl ----------' \cell \qc\intbl ---------- \cell }"))
                PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
                Print(5, "----------")
                Print(5, " \cell \qc\intbl " & "---------- \cell }")
                Print(5, "\intbl \row \pard {} ")
            End If
        End If

        ' A SelectedIndex of 4 or more gives that side three coordinate columns, and a lower one
        ' gives two. This block and the next are exclusive and together cover every index,
        ' including -1 when nothing is selected.
        If cboHecu.SelectedIndex >= 4 Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ điểm tính chuyển"))
            PrintLine(5, "\par")
            ' The first header row has top, left and right borders but no bottom, and the second
            ' row definition has only side borders, so the two header rows read as one heading.
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            ' The old side's heading cell reaches 8300 because the next row splits it into
            ' coordinate cells ending at 4500, 6900 and 8300.
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
            If cboHemoi.SelectedIndex >= 4 Then
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
                ' With both indexes at 4 or more, the second row has 2 + 3 + 3 = 8 cells ending at
                ' 14300, filled by TT, điểm and temp(1) to temp(6).
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ trong hệ cũ \cell \qc\intbl Tọa độ trong hệ mới \cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6900")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12900")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " + temp(1) + "\cell \qc\intbl " + temp(2) + "\cell \qc\intbl " + temp(3) + "\cell \qc\intbl " + temp(4) + "\cell \qc\intbl " + temp(5) + "\cell \qc\intbl " + temp(6) + "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                ' The loop's data rows carry no \trowd of their own, so they reuse this last
                ' definition with full borders, and its cell count must match the second header
                ' row.
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6900")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12900")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx14300")
            Else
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

                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " + temp(1) + "\cell \qc\intbl " + temp(2) + "\cell \qc\intbl " + temp(3) + "\cell \qc\intbl " + temp(4) + "\cell \qc\intbl " + temp(5) + "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6900")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12900")
            End If

            ' Table1 must hold at least nd rows. Each row writes the number i + 1 and then one
            ' cell per Table1 column, so ColumnCount must equal the cells after TT in the chosen
            ' layout.
            For i = 0 To nd - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")

                Else
                    ' Each row after the first begins by ending the previous row with \row, so no
                    ' row is closed inside its own iteration.
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                dem = CStr(i + 1)
                For j = 0 To Table1.ColumnCount - 1
                    ' ChuoiRTF escapes only the cell value, before the markup is joined, so the
                    ' control words stay unescaped, and a Nothing cell becomes an empty cell.
                    dem = dem & "\cell \qc\intbl " & ChuoiRTF(Table1.Rows(i).Cells(j).Value)
                Next
                ' With nd = 1 and a row holding P1, 10 and 20, dem is "1\cell \qc\intbl P1\cell
                ' \qc\intbl 10\cell \qc\intbl 20". The "\cell }" added here ends the last cell and
                ' the group opened by "{\f0\fs28".
                Print(5, UnicodeToRTF(dem & "\cell }"))


            Next
            ' Ends the final data row, leaves the table and opens a group that the next write
            ' closes.
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' Same structure as the block above, for an old system with two coordinate columns.
        If cboHecu.SelectedIndex < 4 Then
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ điểm tính chuyển"))
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            ' The old side's heading cell ends at 6800 because the next row splits it into two
            ' coordinate cells ending at 4500 and 6800.
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")


            ' A new index of 4 or more gives 2 + 2 + 3 = 7 cells ending at 12800, filled with
            ' temp(1) to temp(5); otherwise there are 6 cells ending at 11300 with temp(1) to
            ' temp(4).
            If cboHemoi.SelectedIndex >= 4 Then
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
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " + temp(1) + "\cell \qc\intbl " + temp(2) + "\cell \qc\intbl " + temp(3) + "\cell \qc\intbl " + temp(4) + "\cell \qc\intbl " + temp(5) + "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9000")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx11300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12800")
            Else
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx11300")
                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Tọa độ trong hệ cũ \cell \qc\intbl Tọa độ trong hệ mới \cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx9000")
                PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx11300")

                PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm\cell \qc\intbl " + temp(1) + "\cell \qc\intbl " + temp(2) + "\cell \qc\intbl " + temp(3) + "\cell \qc\intbl " + temp(4) + "\cell \intbl\row }"))
                PrintLine(5, "\trowd \trgaph100\trleft ")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9000")
                PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx11300")



            End If

            ' Same row writer as in the first block, so both layouts fill their rows in the same
            ' way.
            For i = 0 To nd - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")

                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                dem = CStr(i + 1)
                For j = 0 To Table1.ColumnCount - 1
                    dem = dem & "\cell \qc\intbl " & ChuoiRTF(Table1.Rows(i).Cells(j).Value)
                Next
                Print(5, UnicodeToRTF(dem & "\cell }"))


            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        PrintLine(5, "\par }{\f0\fs28 ")

        PrintLine(5, "\par          ---------------------------------------------------------")
        ' Str$ puts a leading space before a positive number. Day 5 gives " 5" of length 2 and
        ' gets a leading zero, making "05", while day 12 gives " 12" of length 3 and stays as is;
        ' the month follows the same rule.
        If Len(Str$(Microsoft.VisualBasic.Day(Today))) = 2 Then ngay = "0"
        If Len(Str$(Microsoft.VisualBasic.Day(Today))) = 3 Then ngay = ""
        If Len(Str$(Microsoft.VisualBasic.Month(Today))) = 2 Then thang = "0"
        If Len(Str$(Microsoft.VisualBasic.Month(Today))) = 3 Then thang = ""
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & ngay & Microsoft.VisualBasic.Day(Today) & " tháng " & thang & Microsoft.VisualBasic.Month(Today) & " năm " & Microsoft.VisualBasic.Year(Today)))
        ' The signature line adds the program's major and minor version from My.Application.Info.
        PrintLine(5, UnicodeToRTF("\par            Kết quả được tính toán bằng" & " " & "phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par          ----------------------ooo0ooo -------------------------")
        ' Closes the last open group and then the outer \rtf group opened by the first write.
        PrintLine(5, "\par}}")
        ' Closing flushes the text and frees number 5 for the next report, and Exit Sub keeps the
        ' normal path out of the handler.
        FileClose(5)
        Exit Sub
LoiGhiTep:
        ' Closes file 5 wherever the error happened, so the partial file is released and the next
        ' run can open number 5 again.
        FileClose(5)
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Thông báo")
        Coloi = True
    End Sub

    ''' <summary>
    ''' Cell text with backslashes and braces escaped, so it cannot end or open an RTF group.
    ''' </summary>
    Private Function ChuoiRTF(ByVal GiaTri As Object) As String
        ' Backslashes are doubled first; escaping braces first would have their new backslashes
        ' doubled too, turning "a{b" into "a\\{b" instead of "a\{b". Convert.ToString gives an
        ' empty string for Nothing.
        Return Convert.ToString(GiaTri).Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
    End Function
End Class
