' Converts survey points between geodetic B, L, H (latitude and longitude in
' degrees-minutes-seconds, height in metres) and Earth-centred X, Y, Z on an ellipsoid given by
' its semi-axes a and b, then writes the results as reports. Command1_Click drives a run: Soluong
' counts the complete grid rows into nxd, the rows are read into diem and converted in the
' direction chosen by OptBLHXYZ or OptXYZBLH, and GhiKetQuaRaTepText and GhiKetQuaRaTepWord write
' fixed-name files under My Documents\CalviMex. The two writers read nxd, diem and the option
' buttons, so they only give meaningful output after a conversion in the same run. Point lists are
' loaded by tbOpenFile_ButtonClick and saved by mnughisolieuratep_Click in a space-separated
' layout that the loader recognises by its field count.
#Region "Imports"

Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Friend Class frmCDBLHXYZ
#Region "Declare variables"
	
	
	''' <summary>
	''' i is a field, not a local, so every loop in the form shares it. nxd is the count from
	''' Soluong and bounds every loop over diem.
	''' </summary>
	Dim i, j, k, nxd As Short
	
	Dim mo, s, max As Double
	''' <summary>
	''' de and mi are Short, so a degrees or minutes entry with a fraction is rounded to a whole
	''' number when Val's result is stored. Only the seconds keep their fraction.
	''' </summary>
	Dim de, mi As Short
	Dim se, deg As Double
	
	''' <summary>
	''' aa and bb are the semi-major and semi-minor axes, read from txta and txtb at each run. NN is
	''' the prime-vertical radius a²/√(a²cos²B + b²sin²B). At B = 0 this is a²/a = a, which is
	''' 6378137 m for WGS-84.
	''' </summary>
	Dim bb, aa As Double
	Dim NN As Double
	
	''' <summary>
	''' B and L are stored in radians; H, X, Y and Z are in metres. A run fills one triple from the
	''' grid and computes the other triple.
	''' </summary>
	Private Structure Point
		Dim Ten As String
		Dim X As Double
		Dim Y As Double
		Dim Z As Double
		Dim B As Double
		Dim L As Double
		Dim H As Double
	End Structure
	
	''' <summary>
	''' Command1_Click resizes this with ReDim diem(nxd) and no Preserve, so each run starts from
	''' empty points with indices 0..nxd. The loops use 0..nxd-1.
	''' </summary>
	Dim diem() As Point
	''' <summary>Set by a report writer that cannot open its file, e.g. one still open in Word.</summary>
	Dim Coloi As Boolean
#End Region

    Private Sub frmCDBLHXYZ_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmCDBLHXYZ_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Starts with one numbered empty row and BLH column headers, the same headers
    ''' OptXYZBLH_CheckedChanged restores when BLH input is chosen.
    ''' </summary>
    Private Sub frmCDBLHXYZ_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Table1.Rows.Add()
        Table1.Rows.Item(0).HeaderCell.Value = CStr(1)

        Table1.Columns.Item(0).HeaderCell.Value = "    Tên điểm"
        Table1.Columns.Item(1).HeaderCell.Value = "    B  ( o     '     "" )"
        Table1.Columns.Item(2).HeaderCell.Value = "    L  ( o     '     "" )"
        Table1.Columns.Item(3).HeaderCell.Value = "       H  ( m )  "


        CboEllips.Text = "WGS-84"

    End Sub

    ''' <summary>
    ''' While this form is minimised it stays on top and the document window is maximised.
    ''' Command1_Click minimises the form after loading a report, and that brings the report to the
    ''' front.
    ''' </summary>
    Private Sub frmCDBLHXYZ_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Minimized Then
            TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Counts only the leading run of rows whose four cells are all set and stops at the first
    ''' incomplete row. Example: rows 1 and 2 are full, row 3 lacks H and row 4 is full, which gives
    ''' nxd = 2, so row 4 is ignored.
    ''' </summary>
    Private Sub Soluong()
        nxd = 0
        For i = 0 To Table1.RowCount - 1
            If Table1.Rows.Item(i).Cells(0).Value <> Nothing And Table1.Rows.Item(i).Cells(1).Value <> Nothing And Table1.Rows.Item(i).Cells(2).Value <> Nothing And Table1.Rows.Item(i).Cells(3).Value <> Nothing Then
                nxd = nxd + 1
            Else
                Exit For
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Writes the plain-text report to file number 2. It has a header with the description, point
    ''' count and ellipsoid, then one fixed-width table for whichever option is checked, then a
    ''' dated footer. If the file cannot be opened, Coloi is set and Command1_Click does not go on
    ''' to display a report.
    ''' </summary>
    Private Sub GhiKetQuaRaTepText()
        On Error Resume Next
        Dim a As String = ""
        Dim b As String = ""
        Dim c As String = ""
        Dim d As String = ""
        Dim z As String = ""

        ' The CalviMex folder is not created here; it must already exist under My Documents for
        ' FileOpen to succeed.
        Err.Clear()
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDBLHXYZ.KQ", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        PrintLine(2, "                    KÕt Qu¶ ChuyÓn §æi HÖ To¹ §é")
        ' Centres the description on column 33. A 10-character text gets 33 − 5 = 28 leading
        ' spaces.
        PrintLine(2, Space(33 - Fix(Len(txtMota.Text) / 2)) & txtMota.Text)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     |  ChØ  Tiªu  Kü  ThuËt  |")
        PrintLine(2, "                     *------------------------*", vbNewLine)
        PrintLine(2, "                      1.Sè ®iÓm tÝnh chuyÓn : " & nxd)
        PrintLine(2, "                      2.Elipsoid " & CboEllips.Text)
        PrintLine(2, "                     *=========ooOOoo=========*", vbNewLine)

        ProgressBar1.Value = 70

        If OptBLHXYZ.Checked = True Then
            PrintLine(2, "                       To¹  §é  §iÓm  TÝnh ChuyÓn ")
            PrintLine(2, "                          --------*****------- ")
            PrintLine(2, "    #========================================================#")
            PrintLine(2, "    |  S  |  Tªn   |   To¹   §é   Sau   Khi   TÝnh   ChuyÓn  |")
            PrintLine(2, "    |  T  |        |-------------o-------------|-------------|")
            PrintLine(2, "    |  T  |  §iÓm  |     X(m)    |     Y(m)    |     Z(m)    |")
            PrintLine(2, "    |=====|========|=============|=============|=============|")

            For i = 0 To nxd - 1
                ' Str puts a leading space before a positive number, so Len(Str(Fix(x))) is the
                ' digit count + 1 for positives and digits + sign for negatives. Example: X =
                ' 4027893.1 gives Str " 4027893", length 8, so 1 space plus "4027893.1000" (12
                ' characters) fills the 13-character column. X = −1234.5 gives "-1234", length 5,
                ' so 3 spaces plus "-1234.5000" also fills 13.
                If diem(i).X > 0 Then b = Space(9 - Len(Str(Fix(diem(i).X))))
                If diem(i).X < 0 Then b = Space(8 - Len(Str(Fix(diem(i).X))))
                If diem(i).Y > 0 Then c = Space(9 - Len(Str(Fix(diem(i).Y))))
                If diem(i).Y < 0 Then c = Space(8 - Len(Str(Fix(diem(i).Y))))
                If diem(i).Z > 0 Then d = Space(9 - Len(Str(Fix(diem(i).Z))))
                If diem(i).Z < 0 Then d = Space(8 - Len(Str(Fix(diem(i).Z))))

                ' The row number is padded to 5 characters the same way. A name longer than 8
                ' characters gets no padding, because Math.Max keeps Space from receiving a
                ' negative count, so it pushes the later columns right.
                PrintLine(2, "    | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & b & VB6.Format(diem(i).X, "#0.0000") & "|" & c & VB6.Format(diem(i).Y, "#0.0000") & "|" & d & VB6.Format(diem(i).Z, "#0.0000") & "|")
            Next

            PrintLine(2, "    *========================================================*" & vbNewLine)
            PrintLine(2, "       ----------------------ooo0ooo------------------", vbNewLine)
        End If
        If OptXYZBLH.Checked = True Then
            PrintLine(2, "                       To¹  §é  §iÓm  TÝnh ChuyÓn ")
            PrintLine(2, "                          --------*****------- ")
            PrintLine(2, "    #==============================================================#")
            PrintLine(2, "    |  S  |  Tªn   |      To¹   §é   Sau   Khi   TÝnh   ChuyÓn     |")
            PrintLine(2, "    |  T  |        |----------------o----------------|-------------|")
            PrintLine(2, "    |  T  |  §iÓm  | B( o  '   "" )  | L( o  '   "" )  |     H(m)    |")
            PrintLine(2, "    |=====|========|================|================|=============|")
            For i = 0 To nxd - 1
                ' Radians to degrees, then truncation gives whole degrees, whole minutes and the
                ' remaining seconds. B = 0.375321 rad gives 21.5043°, which is de 21, mi 30 and se
                ' ≈ 15.5. Fix truncates toward zero, so for a negative angle all three parts carry
                ' the minus sign.
                deg = diem(i).B * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                ' For positive degrees this keeps the degree field 3 characters wide using Str's
                ' leading space: 5 becomes " 05", 21 becomes " 21" and 105 becomes "105".
                If Len(Str(de)) = 2 Then a = " 0"
                If Len(Str(de)) = 3 Then a = " "
                If Len(Str(de)) = 4 Then a = ""
                b = a & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.000000")

                deg = diem(i).L * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                If Len(Str(de)) = 2 Then a = " 0"
                If Len(Str(de)) = 3 Then a = " "
                If Len(Str(de)) = 4 Then a = ""
                d = a & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.000000")
                ' H uses the same right-alignment rule as X, Y and Z in the other table.
                If diem(i).H > 0 Then c = Space(9 - Len(Str(Fix(diem(i).H))))
                If diem(i).H < 0 Then c = Space(8 - Len(Str(Fix(diem(i).H))))
                PrintLine(2, "    | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & b & "|" & d & "|" & c & VB6.Format(diem(i).H, "#0.0000") & "|")
            Next

            PrintLine(2, "    *==============================================================*" & vbNewLine)
        End If
        ' Zero-pads day and month to two digits from Str's length: Str(7) = " 7" has length 2,
        ' which gives "07". b and d are reused here after the table.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then b = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then b = ""
        If Len(Str(Month(Today))) = 2 Then d = "0"
        If Len(Str(Month(Today))) = 3 Then d = ""
        PrintLine(2, "                               Ngµy " & b & DateAndTime.Day(Today) & " Th¸ng " & d & Month(Today) & " N¨m " & Year(Today), vbNewLine)
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbNewLine)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
        Beep()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes the same results as RTF text to file number 5 under a .doc name, so the file can be
    ''' opened by Word or loaded into a RichTextBox. Text containing Vietnamese letters is passed
    ''' through UnicodeToRTF before it is written.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        On Error Resume Next
        Dim a As String = ""
        Dim b As String = ""
        Dim c As String = ""
        Dim d As String = ""
        Dim z As String = ""

        Err.Clear()
        FileOpen(5, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDBLHXYZ.doc", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        ' The page is 16840 × 11907 twips, which is 297 × 210 mm, set to landscape, with a centred
        ' page-number field in the footer.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw16840\paperh11907\margl1418\margr1021\margt1134\margb1134 \lndscpsxn {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28      KẾT QUẢ CHUYỂN ĐỔI HỆ TỌA ĐỘ VUÔNG GÓC PHẲNG"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txtMota.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Các chỉ tiêu kỹ thuật"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm tính chuyển : " & nxd))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Elipsoid " & CboEllips.Text))

        If OptBLHXYZ.Checked = True Then
            PrintLine(5, "\par")
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng toạ độ điểm tính chuyển"))
            PrintLine(5, "\par")
            ' The first header row has four cells whose right edges (\cellx, in twips) are 800,
            ' 2300, 8300 and 14300. The two wide cells span the input and output coordinate
            ' groups.
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ ban đầu \cell \qc\intbl Toạ độ sau khi tính chuyển \cell \intbl\row }"))

            ' The second header row splits each wide span into three columns. Its edges at 2300,
            ' 8300 and 14300 match the first row, so each group's sub-headings sit under its
            ' heading.
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl B ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \qc\intbl L ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \qc\intbl H (m) \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl Z (m) \cell \intbl\row }"))

            ' This row definition, with borders on all four sides, is the one the data rows below
            ' take up.
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx14300")
            ' Every row after the first opens by closing the previous one with \intbl \row. The
            ' last row is closed after the loop.
            For i = 0 To nxd - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If


                ' The "#00 " format writes at least two degree digits, so 5° becomes "05". The
                ' Word table shows 3 decimals for metres, where the text report shows 4.
                deg = diem(i).B * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                b = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")

                deg = diem(i).L * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                d = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")

                ' Print, not PrintLine, so a row's cells continue on the same output line across
                ' both calls.
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & diem(i).Ten & " \cell \qc\intbl " & b & " \cell \qc\intbl " & d & " \cell \qc\intbl " & VB6.Format(diem(i).H, "#0.000"))
                Print(5, " \cell \qc\intbl " & VB6.Format(diem(i).X, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Y, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Z, "#0.000") & " \cell }")
            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")

        End If
        ' Mirrors the BLH→XYZ table with X, Y, Z first and B, L, H after. Its inner column edges
        ' are 4300, 6300, 10500 and 12800.
        If OptXYZBLH.Checked = True Then
            PrintLine(5, "\par")
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng toạ độ điểm tính chuyển"))
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ ban đầu \cell \qc\intbl Toạ độ sau khi tính chuyển \cell \intbl\row }"))

            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10500")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl Z (m) \cell \qc\intbl B ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \qc\intbl L ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \qc\intbl H (m) \cell \intbl\row }"))

            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx14300")

            For i = 0 To nxd - 1
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
                End If
                deg = diem(i).B * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                b = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")

                deg = diem(i).L * 180 / PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                d = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")

                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & diem(i).Ten & " \cell \qc\intbl " & VB6.Format(diem(i).X, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Y, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Z, "#0.000"))
                Print(5, " \cell \qc\intbl " & b & " \cell \qc\intbl " & d & " \cell \qc\intbl " & VB6.Format(diem(i).H, "#0.000") & " \cell }")
            Next
            PrintLine(5, "\intbl\row \pard {\f0\fs28")

        End If

        PrintLine(5, "\par          ---------------------------------------------------------")
        If Len(Str(DateAndTime.Day(Today))) = 2 Then b = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then b = ""
        If Len(Str(Month(Today))) = 2 Then d = "0"
        If Len(Str(Month(Today))) = 3 Then d = ""
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & b & DateAndTime.Day(Today) & " tháng " & d & Month(Today) & " năm " & Year(Today)))
        PrintLine(5, UnicodeToRTF("\par            Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par          ----------------------ooo0ooo -------------------------")
        ' Closes the groups still open and ends the RTF document.
        PrintLine(5, "\par}}")
        FileClose(5)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Order of a run: count rows, size diem, read and convert in the checked direction, write both
    ''' reports, then, unless a report failed to open, let the user pick which one to show and offer
    ''' to open the .doc file.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Every error in this handler is skipped, so a failed step continues with whatever values
        ' the fields already hold. Only a report file that cannot be opened stops the run.
        On Error Resume Next
        Coloi = False
        Call Soluong()
        ReDim diem(nxd)

        If OptBLHXYZ.Checked = True Then
            For i = 0 To nxd - 1
                diem(i).Ten = Table1.Rows(i).Cells(0).Value.ToString
                ' dong is passed to TachXau, after which MangXau(0), MangXau(1) and MangXau(2) are
                ' read as degrees, minutes and seconds.
                dong = Table1.Rows(i).Cells(1).Value.ToString
                Call TachXau(dong)
                de = Val(MangXau(0))
                mi = Val(MangXau(1))
                se = Val(MangXau(2))
                ' Worked example: "21 30 15.5" gives 21 + 30/60 + 15.5/3600 = 21.5043056°, which
                ' is 0.375321 rad. B and L are kept in radians. A "-" before the degrees (south,
                ' west) applies to the whole angle: "-21 30 15.5" and "-21 -30 -15.5" are the same.
                diem(i).B = (Abs(de) + Abs(mi) / 60 + Abs(se) / 3600) * If(MangXau(0).StartsWith("-"), -1, 1) * PI / 180

                dong = Table1.Rows(i).Cells(2).Value.ToString
                Call TachXau(dong)
                de = Val(MangXau(0))
                mi = Val(MangXau(1))
                se = Val(MangXau(2))
                diem(i).L = (Abs(de) + Abs(mi) / 60 + Abs(se) / 3600) * If(MangXau(0).StartsWith("-"), -1, 1) * PI / 180

                ' Val always takes '.' as the decimal point whatever the regional settings, and
                ' stops at the first character it cannot read, so "12,5" gives 12.
                diem(i).H = Val(Table1.Rows(i).Cells(3).Value.ToString)
            Next
            ' With "Ellips khác" selected these come from whatever the user typed; Val of an empty
            ' box gives 0.
            aa = Val(txta.Text)
            bb = Val(txtb.Text)
            For i = 0 To nxd - 1
                ' Standard geodetic-to-Cartesian conversion, with b²/a² = 1 − e². Example on
                ' WGS-84: B = 0, L = 0, H = 0 gives N = a and X = 6378137, Y = 0, Z = 0. At B =
                ' 90° N = a²/b, so Z = b = 6356752.314.
                NN = aa * aa / Sqrt(aa * aa * Cos(diem(i).B) * Cos(diem(i).B) + bb * bb * Sin(diem(i).B) * Sin(diem(i).B))
                diem(i).X = (NN + diem(i).H) * Cos(diem(i).B) * Cos(diem(i).L)
                diem(i).Y = (NN + diem(i).H) * Cos(diem(i).B) * Sin(diem(i).L)
                diem(i).Z = (bb * bb * NN / (aa * aa) + diem(i).H) * Sin(diem(i).B)
            Next
        End If

        If OptXYZBLH.Checked = True Then
            For i = 0 To nxd - 1
                diem(i).Ten = Table1.Rows(i).Cells(0).Value.ToString
                ' In this direction the three numeric cells are read directly as X, Y, Z in
                ' metres.
                diem(i).X = Val(Table1.Rows(i).Cells(1).Value)
                diem(i).Y = Val(Table1.Rows(i).Cells(2).Value)
                diem(i).Z = Val(Table1.Rows(i).Cells(3).Value)
            Next i
            aa = Val(txta.Text)
            bb = Val(txtb.Text)

            Dim Lat0 As Double
            Dim p As Double
            Dim EPS2 As Double
            Dim Check As Boolean

            For i = 0 To nxd - 1
                p = Sqrt(diem(i).X * diem(i).X + diem(i).Y * diem(i).Y)
                ' First eccentricity squared, e² = 1 − b²/a². For WGS-84 this is about 0.00669438.
                EPS2 = 1 - bb * bb / (aa * aa)
                ' This is the starting latitude for the iteration, taken as the geocentric
                ' latitude stretched by a²/b². p is the distance from the polar axis, so the
                ' division here and the one in the loop below need p to be non-zero.
                Lat0 = Atan(diem(i).Z * aa * aa / (p * bb * bb))
                Do
                    ' Each pass takes N and H from the current latitude estimate and solves for a
                    ' new latitude from Z / (p·(1 − e²·N/(N+H))). The next test compares that new
                    ' value with the previous estimate.
                    NN = aa * aa / Sqrt(aa * aa * Cos(Lat0) * Cos(Lat0) + bb * bb * Sin(Lat0) * Sin(Lat0))
                    diem(i).H = p / Cos(Lat0) - NN
                    diem(i).B = Atan(diem(i).Z / (p * (1 - EPS2 * NN / (NN + diem(i).H))))

                    ' The loop has no pass limit and ends when B changes by 1e-10 rad or
                    ' less, or when B is not a number. On the ellipsoid that is about 6378137 × 1e-10 ≈ 0.64 mm.
                    If Abs(diem(i).B - Lat0) <= 0.0000000001 Then
                        Check = True
                    Else
                        Lat0 = diem(i).B
                        Check = False
                    End If
                Loop Until Check = True Or Double.IsNaN(diem(i).B)
                ' Atan2 returns values in -π..π. Negative results get 2·PI added, so L always
                ' ends up in 0..2π.
                diem(i).L = Atan2(diem(i).Y, diem(i).X)
                If diem(i).L < 0 Then
                    diem(i).L = diem(i).L + 2 * PI
                End If
            Next i
        End If

        ' Both reports are written on every run, and a failure to open either one sets Coloi.
        Call GhiKetQuaRaTepText()
        Call GhiKetQuaRaTepWord()
        If Coloi Then Exit Sub
        ' frmFormatFile sets FormatFile. "Text" loads the .kq report as plain text, and any other
        ' value loads the .doc as RTF into frmDocument.
        frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
        frmFormatFile.ShowDialog()
        If FormatFile = "Text" Then
            sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDBLHXYZ.kq"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
        Else
            sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDBLHXYZ.doc"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        End If
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile

        ' Minimising raises Resize, which maximises frmDocument and keeps this form on top.
        Me.WindowState = FormWindowState.Minimized
        Dim msg As String
        msg = "Bạn có muốn xem kết quả trên nền phần mềm Word không?"
        ' Process.Start on a document path opens it with whatever application Windows associates
        ' with .doc files.
        If MsgBox(msg, vbYesNo + vbInformation, "Thông báo") = vbYes Then Call Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDBLHXYZ.doc")
    End Sub

    Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the description line, then one line per grid row. PrintLine with several values places
    ''' them in print zones, so the fields end up separated by spaces. BLH cells such as "21 30
    ''' 15.5" keep their inner spaces, which gives 8 fields per line, and XYZ gives 4.
    ''' tbOpenFile_ButtonClick tells the direction from that count.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error Resume Next
        Dim a As String = ""
        Dim b As String = ""
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' A cancelled dialog leaves FileName empty. The FileOpen error is then skipped, and so are
        ' the writes; any other failure is reported.
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        PrintLine(1, txtMota.Text)
        For i = 0 To Table1.RowCount - 1
            PrintLine(1, Table1.Rows.Item(i).Cells(0).Value, Table1.Rows.Item(i).Cells(1).Value, Table1.Rows.Item(i).Cells(2).Value, Table1.Rows.Item(i).Cells(3).Value)
        Next
        FileClose(1)
        If Err.Number <> 0 And DlgCommonDialogSave.FileName <> "" Then
            MsgBox("Không lưu được tệp số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
        End If
    End Sub

    ''' <summary>
    ''' Opens help.chm from the program folder with the Windows HTML Help viewer.
    ''' </summary>
    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim dap As String
        dap = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", dap)
    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Only the headers and button text change. Values already in the grid stay and are read under
    ''' the newly chosen direction on the next run.
    ''' </summary>
    Private Sub OptXYZBLH_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptXYZBLH.CheckedChanged
        If OptXYZBLH.Checked = True Then
            Table1.Columns.Item(1).HeaderCell.Value = "           X ( m )   "
            Table1.Columns.Item(2).HeaderCell.Value = "           Y ( m )   "
            Table1.Columns.Item(3).HeaderCell.Value = "         Z ( m )   "
            Command1.Text = "XYZ=>BLH"
            Exit Sub
        Else
            Table1.Columns.Item(1).HeaderCell.Value = "    B  ( o     '     "" )"
            Table1.Columns.Item(2).HeaderCell.Value = "    L  ( o     '     "" )"
            Table1.Columns.Item(3).HeaderCell.Value = "       H  ( m )  "
            Command1.Text = "BLH=>XYZ"
        End If
    End Sub

    Private Sub txttenluoi_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMota.Enter
        txtMota.SelectAll()
    End Sub

    ''' <summary>
    ''' The two named ellipsoids fill in their semi-axes in metres and lock the boxes. "Ellips khác"
    ''' clears and unlocks them for user values.
    ''' </summary>
    Private Sub CboEllips_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboEllips.SelectedIndexChanged
        Select Case CboEllips.Text
            Case "WGS-84"
                txta.Text = 6378137
                txtb.Text = 6356752.31424783
                txta.Enabled = False
                txtb.Enabled = False
            Case "Krasovski"
                txta.Text = 6378245
                txtb.Text = 6356863.01877305
                txta.Enabled = False
                txtb.Enabled = False
            Case "Ellips khác"
                txta.Text = ""
                txtb.Text = ""
                txta.Enabled = True
                txtb.Enabled = True
        End Select
    End Sub

    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        On Error Resume Next
        txtMota.Text = ""
        Table1.Clear()
    End Sub

    ''' <summary>
    ''' Reads a data file: the first line is the description and the second is the first point. Tabs
    ''' and commas become spaces, so either separator is accepted. A first point with 8 fields
    ''' selects BLH input, with the B and L cells each rebuilt from three fields. A first point with
    ''' 4 fields selects XYZ. Any other count leaves the grid unchanged. Reading stops at the end of
    ''' the file or at the first blank line. Any error jumps to L0.
    ''' </summary>
    Private Sub tbOpenFile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOpenFile.ButtonClick
        On Error GoTo L0
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu chuyển đổi BLH sang XYZ và ngược lại "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
            If DlgCommonDialogOpen.FileName <> "" Then
                Dim cacDong() As String = System.IO.File.ReadAllLines(DlgCommonDialogOpen.FileName)
                FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
                txtMota.Text = LineInput(1)
                dong = LineInput(1)
                Do Until InStr(dong, vbTab) = 0
                    dong = Replace(dong, vbTab, " ")
                Loop
                Do Until InStr(dong, ",") = 0
                    dong = Replace(dong, ",", " ")
                Loop
                Call TachXau(dong)

                If UBound(MangXau) = 7 Then
                    OptBLHXYZ.Checked = True
                    i = 1
                    ' RowCount is kept one more than the number of loaded points. After the first
                    ' point, for example, i = 1 gives 2 rows, with row 0 filled.
                    Table1.RowCount = i + 1
                    Table1.Rows.Item(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows.Item(i - 1).Cells(0).Value = MangXau(0)
                    Table1.Rows.Item(i - 1).Cells(1).Value = MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                    Table1.Rows.Item(i - 1).Cells(2).Value = MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                    Table1.Rows.Item(i - 1).Cells(3).Value = MangXau(7)

                    Do Until EOF(1)
                        dong = LineInput(1)
                        Do Until InStr(dong, vbTab) = 0
                            dong = Replace(dong, vbTab, " ")
                        Loop
                        Do Until InStr(dong, ",") = 0
                            dong = Replace(dong, ",", " ")
                        Loop
                        ' A blank line ends the list, so any lines after it are not loaded.
                        If Trim(dong) = "" Then Exit Do
                        Call TachXau(dong)
                        i = i + 1
                        Table1.RowCount = i + 1
                        Table1.Rows.Item(i - 1).HeaderCell.Value = CStr(i)
                        Table1.Rows.Item(i - 1).Cells(0).Value = MangXau(0)
                        Table1.Rows.Item(i - 1).Cells(1).Value = MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                        Table1.Rows.Item(i - 1).Cells(2).Value = MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                        Table1.Rows.Item(i - 1).Cells(3).Value = MangXau(7)
                    Loop
                End If

                If UBound(MangXau) = 3 Then
                    OptXYZBLH.Checked = True
                    i = 1
                    Table1.RowCount = i + 1
                    Table1.Rows.Item(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows.Item(i - 1).Cells(0).Value = MangXau(0)
                    Table1.Rows.Item(i - 1).Cells(1).Value = MangXau(1)
                    Table1.Rows.Item(i - 1).Cells(2).Value = MangXau(2)
                    Table1.Rows.Item(i - 1).Cells(3).Value = MangXau(3)
                    Do Until EOF(1)
                        dong = LineInput(1)
                        Do Until InStr(dong, vbTab) = 0
                            dong = Replace(dong, vbTab, " ")
                        Loop
                        Do Until InStr(dong, ",") = 0
                            dong = Replace(dong, ",", " ")
                        Loop
                        If Trim(dong) = "" Then Exit Do
                        Call TachXau(dong)
                        i = i + 1
                        Table1.RowCount = i + 1
                        Table1.Rows.Item(i - 1).HeaderCell.Value = CStr(i)
                        Table1.Rows.Item(i - 1).Cells(0).Value = MangXau(0)
                        Table1.Rows.Item(i - 1).Cells(1).Value = MangXau(1)
                        Table1.Rows.Item(i - 1).Cells(2).Value = MangXau(2)
                        Table1.Rows.Item(i - 1).Cells(3).Value = MangXau(3)
                    Loop
                End If
                FileClose(1)
            End If
        End With
        Exit Sub
' Closing file 1 here keeps the file number free for the next open or save after a format error.
L0:
        FileClose(1)
        MsgBox("Tệp số liệu nhập không đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
        Exit Sub
    End Sub


End Class
