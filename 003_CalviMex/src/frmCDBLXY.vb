' Converts a table of survey points between geodetic coordinates (latitude B and longitude L in
' degrees, minutes and seconds) and plane X, Y coordinates on a transverse Mercator grid, either
' Gauss or UTM with a 3° or 6° zone, on a chosen ellipsoid. Points are typed into the grid Table1
' or loaded from a text file, and can be saved back to such a file. Command1_Click counts the
' complete rows with Soluong, fills the diem array, converts every point, then writes a plain-text
' report and an RTF report into the CalviMex folder under Documents and shows the chosen one in
' frmDocument. Form-level fields such as i, nxd, mo, Lo and diem carry state between these steps,
' so Soluong must run before any loop over diem.
Option Strict Off
Option Explicit On
Imports System.Environment
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmCDBLXY
    Inherits System.Windows.Forms.Form
    Dim j As Short
    ''' <summary>
    ''' Every loop in the form uses this one form-level counter, so a method that loops must not be
    ''' called from inside another method's i loop; Soluong, for example, leaves i at the row where
    ''' its count stopped.
    ''' </summary>
    Dim i As Short 'Dem so diem tinh chuyen, So ben trai sang, i Vong lap khi xu ly diem tinh chuyen, le
    Dim k As Short 'dem so  diem khong chinh hop le
    ''' <summary>
    ''' Set only by Soluong and read as the point count by the conversion and by both report
    ''' writers, so it is stale until Soluong has run for the current grid.
    ''' </summary>
    Dim nxd As Short 'so diem trong luoi chinh hop le
    ''' <summary>
    ''' One point of the table. b and L hold the angles in radians, X and Y the plane coordinates in
    ''' metres, with Y carrying the 500000 m offset added during conversion.
    ''' </summary>
    Private Structure Point
        Public Ten As String
        Public X As Double
        Public Y As Double
        Public b As Double
        Public L As Double
    End Structure
    'Khai bao bien cho Loi 2----------------------------
    Dim s, mo As Double ' So dong,  Gia toc trong truong
    Dim de, mi As Short ' Do,phut
    Dim se As Double ' Giay
    ''' <summary>
    ''' Angle in decimal degrees; the report writers split it with Fix, which truncates toward zero,
    ''' into de, mi and se.
    ''' </summary>
    Dim deg As Double 'Bien trung gian doi tu radian sang do phut giay
    Dim NN As Double ' Ban kinh mat mui tuyen cua priem
    ''' <summary>
    ''' aa and bb are the semi-major and semi-minor axes read from txta and txtb; MM is the meridian
    ''' radius of curvature at the footpoint latitude and is used only in the XY to BL direction.
    ''' </summary>
    Dim aa, bb, MM As Double 'Ban truc lon, truc be, ban kinh kinh tuyen
    ''' <summary>
    ''' Lo is the central meridian in radians, parsed from txtKinhdo. W is (1 - e2·sin²B)/(1 - e2),
    ''' which equals 1 + e'²·cos²B, the ratio of the prime vertical radius to the meridian radius.
    ''' </summary>
    Dim Lo, W As Double ' Kinh tuyen truc
    ''' <summary>
    ''' L is the point's longitude minus Lo, in radians. Xo is the meridian arc length to the
    ''' point's latitude in the forward direction, or X divided by mo in the inverse one; Bo is the
    ''' footpoint latitude whose arc length equals Xo.
    ''' </summary>
    Dim L, Xo, Bo As Double 'Hieu kinh tuyen, Xo khi chieu chan tren kinh tuyen, Bo xap xi ban dau theo Xo
    'Khai bao bien cho Loi 3----------------------------
    Dim diem() As Point '--------------------
    ''' <summary>Set by a report writer that cannot open its file, e.g. one still open in Word.</summary>
    Dim Coloi As Boolean
    ''' <summary>
    ''' Disposing here releases the form when the user closes it, the same step that Command2_Click
    ''' and mnuthoat_Click take.
    ''' </summary>
    Private Sub frmCDBLXY_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Starts the grid with one row numbered 1 and B, L column headings; the combo boxes default to
    ''' the 3° zone and WGS-84.
    ''' </summary>
    Private Sub frmCDBLXY_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Thiet lap cac gia tri ban dau cho cac CBO
        Table1.Rows.Add()
        Table1.Rows(0).HeaderCell.Value = CStr(1)
        Table1.Columns(0).HeaderCell.Value = "    Tên điểm"
        Table1.Columns(1).HeaderCell.Value = "    B  ( o     '     "" )"
        Table1.Columns(2).HeaderCell.Value = "    L  ( o     '     "" )"
        CboMuichieu.Text = "3*"
        CboEllips.Text = "WGS-84"
    End Sub
    ''' <summary>
    ''' While minimized this form is kept on top; in both states frmDocument is returned to normal
    ''' size, which brings the loaded report into view after Command1_Click minimizes this form.
    ''' </summary>
    Private Sub frmCDBLXY_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = FormWindowState.Normal

        Else
            Me.TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub
    ''' <summary>
    ''' Counts complete rows from the top: a row counts only when all three cells have values, and
    ''' counting stops at the first row missing any of them. With rows 1, 2 and 4 complete and row 3
    ''' lacking its third cell, nxd is 2 and row 4 is ignored. The empty row that
    ''' mnudocsolieututep_Click leaves after the loaded points ends the count the same way.
    ''' </summary>
    Private Sub Soluong()
        nxd = 0 'So diem trong luoi chinh hop le
        For i = 0 To Table1.RowCount - 1
            If Table1.Rows(i).Cells(0).Value <> Nothing And Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                nxd = nxd + 1
            Else
                Exit Sub
            End If
        Next i

    End Sub
    ''' <summary>
    ''' Writes the fixed-width text report KQCDBLXY.kq on file number 2: a centred description, the
    ''' technical settings, a table of the converted coordinates for the chosen direction, and the
    ''' date. Its column widths rely on Str putting a leading space before non-negative numbers.
    ''' </summary>
    Private Sub GhiKetQuaRaTepText()
        On Error Resume Next
        Dim b, d As String
        Dim a, e, h As String
        a = "" : b = "" : d = "" : e = "" : h = ""
        ' The Documents\CalviMex folder must already exist. Otherwise FileOpen fails, the error
        ' is shown and Coloi stops Command1_Click. The file is overwritten on every run.
        Err.Clear()
        FileOpen(2, GetFolderPath(SpecialFolder.Personal) & "\CalviMex\KQCDBLXY.kq", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        PrintLine(2, "                    KÕt Qu¶ ChuyÓn §æi HÖ To¹ §é")
        ' Centres the description around column 33: a 20-character description gets 33 - 10 = 23
        ' leading spaces.
        PrintLine(2, Space(33 - Fix(Len(txtMota.Text) / 2)) & txtMota.Text)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     |  ChØ  Tiªu  Kü  ThuËt  |")
        PrintLine(2, "                     *------------------------*", vbNewLine)
        PrintLine(2, "                      1.Sè ®iÓm tÝnh chuyÓn : " & nxd)
        PrintLine(2, "                      2.Elipsoid " & CboEllips.Text)
        ' Only the projection line matching the option buttons is written; with UTM selected and a
        ' zone text other than "3*" or "6*", no projection line appears.
        If OptUTM.Checked = True And CboMuichieu.Text = "3*" Then
            PrintLine(2, "                      3. PhÐp chiÕu UTM 3*")
        End If
        If OptUTM.Checked = True And CboMuichieu.Text = "6*" Then
            PrintLine(2, "                      3. PhÐp chiÕu UTM 6*")
        End If
        If OptGauss.Checked = True Then
            PrintLine(2, "                      3. PhÐp chiÕu Gauss ")
        End If
        PrintLine(2, "                      4. Kinh tuyÕn trôc  " & txtKinhdo.Text)
        PrintLine(2, "                     *=========ooOOoo=========*", vbNewLine)
        ' Within this form only this line sets the progress bar, partway through writing the text
        ' report.
        Me.ProgressBar1.Value = 70
        ' Only the table for the checked direction is written; with neither option checked the
        ' report has no table.
        If OptBLXY.Checked = True Then
            PrintLine(2, "                       To¹  §é  §iÓm  TÝnh ChuyÓn ")
            PrintLine(2, "                          --------*****------- ")
            PrintLine(2, "           #============================================#")
            PrintLine(2, "           |  S  |  Tªn   | To¹ §é Sau Khi TÝnh ChuyÓn  |")
            PrintLine(2, "           |  T  |        |--------------o--------------|")
            PrintLine(2, "           |  T  |  §iÓm  |     X(m)     |      Y(m)    |")
            PrintLine(2, "           |=====|========|==============|==============|")
            ' Each row prints the 1-based number padded to 5 characters (Str(1) is " 1", so three
            ' spaces follow the 1), the name, then X and Y right-aligned on their integer part.
            ' For X = 2300000.1234, Str(Fix(X)) is " 2300000" of length 8, so one space precedes
            ' "2300000.1234" and the cell is 14 characters wide like its border. Str of a negative
            ' number has no leading space, hence 8 instead of 9.
            For i = 0 To nxd - 1 'Ket qua dua vao mang  dien
                If diem(i).X > 0 Then b = Space(9 - Len(Str(Fix(diem(i).X))))
                If diem(i).X < 0 Then b = Space(8 - Len(Str(Fix(diem(i).X))))
                If diem(i).Y > 0 Then d = Space(9 - Len(Str(Fix(diem(i).Y))))
                If diem(i).Y < 0 Then d = Space(8 - Len(Str(Fix(diem(i).Y))))
                ' Names are padded to 8 characters. A longer name is written in full without
                ' padding.
                PrintLine(2, "           | " & (i + 1) & Space(5 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & b & VB6.Format(diem(i).X, "#0.0000") & " |" & d & VB6.Format(diem(i).Y, "#0.0000") & " |")
            Next i
            PrintLine(2, "           *============================================*" & vbNewLine)
            PrintLine(2, "          ----------------------ooo0ooo------------------", vbNewLine)
        End If

        If OptXYBL.Checked = True Then
            PrintLine(2, "                       To¹  §é  §iÓm  TÝnh ChuyÓn ")
            PrintLine(2, "                          --------*****------- ")
            PrintLine(2, "    #=================================================#")
            PrintLine(2, "    |  S  |  Tªn   |  To¹  §é  Sau  Khi  TÝnh ChuyÓn  |")
            PrintLine(2, "    |  T  |        |-----------------o----------------|")
            PrintLine(2, "    |  T  |  §iÓm  |B(o  '   "" )    | L(o  '   "" )    |")
            PrintLine(2, "    |=====|========|================|=================|")
            ' In this direction the text table lists only the computed B and L. Each angle becomes
            ' whole degrees, whole minutes and decimal seconds: B = 0.366955 rad gives deg ≈
            ' 21.025, de = 21, mi = Fix(1.5) = 1, se = 30. The prefix a pads degrees to three
            ' characters: Str(5) is " 5" of length 2, giving " 05"; Str(21) gives " 21"; Str(105)
            ' has length 4 and gets no prefix.
            For i = 0 To nxd - 1 'Ket qua dua vao mang  dien
                'BBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBB
                deg = diem(i).b * 180 / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                If Len(Str(de)) = 2 Then a = " 0"
                If Len(Str(de)) = 3 Then a = " "
                If Len(Str(de)) = 4 Then a = ""
                b = a & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00000")
                'LLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLL
                deg = diem(i).L * 180 / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                If Len(Str(de)) = 2 Then a = " 0"
                If Len(Str(de)) = 3 Then a = " "
                If Len(Str(de)) = 4 Then a = ""
                d = a & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00000")
                PrintLine(2, "    | " & (i + 1) & Space(5 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & b & " | " & d & " |")
            Next i
            PrintLine(2, "    *=================================================*" & vbNewLine)
            PrintLine(2, "       ----------------------ooo0ooo------------------", vbNewLine)
        End If
        ' Day and month get a leading zero when single-digit: Str(7) is " 7" of length 2, so b
        ' becomes "0" and the line shows 07, while Str(15) has length 3 and gets none. b and d are
        ' reused here after the table.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then b = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then b = ""
        If Len(Str(Month(Today))) = 2 Then d = "0"
        If Len(Str(Month(Today))) = 3 Then d = ""
        PrintLine(2, "                               Ngµy " & b & DateAndTime.Day(Today) & " Th¸ng " & d & Month(Today) & " N¨m " & Year(Today), vbNewLine)
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbNewLine)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
    End Sub
    ''' <summary>
    ''' Writes the same results as the RTF document KQCDBLXY.doc on file number 5. Unlike the text
    ''' report it lists both the original and the converted coordinates of each point in a bordered
    ''' table. Lines holding Vietnamese text pass through UnicodeToRTF; lines made only of RTF
    ''' control words are written as they are. Groups opened by one PrintLine are often closed by a
    ''' later one, so braces must stay balanced across calls.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        On Error Resume Next
        Dim b, d As String
        Dim a, e, h As String
        a = "" : b = "" : d = "" : e = "" : h = ""
        Err.Clear()
        FileOpen(5, GetFolderPath(SpecialFolder.Personal) & "\CalviMex\KQCDBLXY.doc", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        ' Opens the document with a one-font table, A4 page size and margins given in twips, and a
        ' centred footer holding a PAGE field for the page number.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28      KẾT QUẢ CHUYỂN ĐỔI TỌA ĐỘ VUÔNG GÓC PHẲNG"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txtMota.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Các chỉ tiêu kỹ thuật"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm tính chuyển : " & nxd))
        PrintLine(5, "\par }{\f0\fs28   + Elipsoid " & CboEllips.Text)
        If OptUTM.Checked = True And CboMuichieu.Text = "3*" Then
            PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Phép chiếu UTM {\f113\insrsid3436506 3}{\f113\super\insrsid3436506 o}"))
        End If
        If OptUTM.Checked = True And CboMuichieu.Text = "6*" Then
            PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Phép chiếu UTM {\f113\insrsid3436506 6}{\f113\super\insrsid3436506 o}"))
        End If
        If OptGauss.Checked = True Then
            PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Phép chiếu Gauss "))
        End If
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Kinh tuyến trục " & txtKinhdo.Text))
        If OptBLXY.Checked = True Then
            PrintLine(5, "\par")
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng toạ độ điểm tính chuyển"))
            PrintLine(5, "\par")
            ' The table uses three row definitions: a first header row of four cells with right
            ' edges at 800, 2400, 6800 and 10300 twips, so each coordinate heading spans two
            ' columns; a second header row of six cells; then a six-cell definition with top and
            ' bottom borders that every data row reuses.
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ ban đầu \cell \qc\intbl Toạ độ sau khi tính chuyển \cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2400")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4500")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8700")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl B ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \qc\intbl L ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2400")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8700")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
            ' Each data row is ended by \row, but that word is written at the start of the
            ' following row, and the last row is closed after the loop, so only the first row
            ' starts without it. Print instead of PrintLine keeps all cells of a row on one output
            ' line.
            For i = 0 To nxd - 1 'Ket qua dua vao mang  dien
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")

                End If
                'BBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBB
                deg = diem(i).b * 180 / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                ' Degrees use the format "#00 ", so they have at least two digits, followed by
                ' two-digit minutes and seconds with six decimals, for example "21 01 30.000000".
                b = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")
                'LLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLL
                deg = diem(i).L * 180 / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                d = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & diem(i).Ten & " \cell \qc\intbl " & b & " \cell \qc\intbl " & d)
                Print(5, " \cell \qc\intbl " & VB6.Format(diem(i).X, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Y, "##0.000") & " \cell }")
            Next i
            PrintLine(5, "\intbl\row \pard {\f0\fs28")
        End If
        ' Same table structure with different column edges; the original X and Y come first, then
        ' the computed B and L.
        If OptXYBL.Checked = True Then
            PrintLine(5, "\par")
            PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng toạ độ điểm tính chuyển"))
            PrintLine(5, "\par")
            PrintLine(5, "\par }\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ ban đầu \cell \qc\intbl Toạ độ sau khi tính chuyển \cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2200")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4000")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5800")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8000")
            PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
            PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl B ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \qc\intbl L ( {\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}    '     "") \cell \intbl\row }"))
            PrintLine(5, "\trowd \trgaph100\trleft ")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2200")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4000")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5800")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8000")
            PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
            For i = 0 To nxd - 1 'Ket qua dua vao mang  dien
                If i = 0 Then
                    Print(5, "\qc\intbl {\f0\fs28 ")
                Else
                    Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")

                End If
                'BBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBBB
                deg = diem(i).b * 180 / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                b = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")
                'LLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLLL
                deg = diem(i).L * 180 / Math.PI
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                d = VB6.Format(de, "#00 ") & VB6.Format(mi, "00 ") & VB6.Format(se, "00.000000")
                Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & diem(i).Ten & " \cell \qc\intbl " & VB6.Format(diem(i).X, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Y, "#0.000"))
                Print(5, " \cell \qc\intbl " & b & " \cell \qc\intbl " & d & " \cell }")
            Next i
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
        PrintLine(5, "\par}}")
        FileClose(5)
    End Sub
    ''' <summary>
    ''' Runs one conversion: counts rows, reads them into diem, converts in the direction chosen by
    ''' OptBLXY or OptXYBL, writes both reports, and if both files opened lets the user pick which
    ''' report frmDocument shows.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        ' Errors are not reported, except a report file that cannot be opened, which stops the run.
        ' Any other failing statement is skipped, and the run goes on to write and show the reports
        ' with whatever values were reached.
        On Error Resume Next
        ' Cleared on every run so a failure from an earlier run does not stop this one.
        Coloi = False

        Call Soluong()
        ' ReDim without Preserve gives a fresh array with every field at zero or Nothing; indexes
        ' 0 to nxd - 1 are filled below. The zero b matters in the XY to BL branch, where it
        ' starts the latitude iteration.
        ReDim diem(nxd)
        If OptBLXY.Checked = True Then
            For i = 0 To nxd - 1
                diem(i).Ten = Table1.Rows(i).Cells(0).Value.ToString
            Next i
            For i = 0 To nxd - 1
                ' After TachXau(dong), MangXau holds the parts of the cell, read as degrees,
                ' minutes and seconds; a part that is absent counts as 0.
                dong = Table1.Rows(i).Cells(1).Value.ToString
                TachXau(dong)
                de = Val(MangXau(0))
                mi = If(UBound(MangXau) >= 1, Val(MangXau(1)), 0)
                se = If(UBound(MangXau) >= 2, Val(MangXau(2)), 0)
                ' Degrees, minutes and seconds become radians, for example 21 01 30 gives 21.025°,
                ' about 0.366955 rad. de and mi are Short, so any fraction in the degree or minute
                ' field is rounded off; only the seconds keep decimals. A "-" before the degrees
                ' (south, west) applies to the whole angle: "-21 01 30" and "-21 -1 -30" are the same.
                diem(i).b = ((Math.Abs(de) + Math.Abs(mi) / 60 + Math.Abs(se) / 3600) * If(MangXau(0).StartsWith("-"), -1, 1) * Math.PI) / 180
            Next i
            For i = 0 To nxd - 1
                dong = Table1.Rows(i).Cells(2).Value.ToString
                TachXau(dong)
                de = Val(MangXau(0))
                mi = If(UBound(MangXau) >= 1, Val(MangXau(1)), 0)
                se = If(UBound(MangXau) >= 2, Val(MangXau(2)), 0)
                diem(i).L = ((Math.Abs(de) + Math.Abs(mi) / 60 + Math.Abs(se) / 3600) * If(MangXau(0).StartsWith("-"), -1, 1) * Math.PI) / 180
            Next i
            aa = Val(txta.Text) : bb = Val(txtb.Text)
            Dim e2 As Double 'Binh phuong tam sai thu nhat
            ' e2 is the first eccentricity squared, 1 - b²/a²; for WGS-84, a = 6378137 and b =
            ' 6356752.31424783 give about 0.00669438. Empty a and b fields read as 0, which makes
            ' e2 NaN and every result NaN.
            e2 = 1 - bb * bb / (aa * aa)
            ' If UTM is chosen with a zone text other than "3*" or "6*", none of these branches
            ' runs and mo keeps its previous value, 0 before the first run.
            If OptGauss.Checked = True Then
                mo = 1
            End If
            If OptUTM.Checked = True And Trim(CboMuichieu.Text) = "6*" Then
                mo = 0.9996
            End If
            If OptUTM.Checked = True And Trim(CboMuichieu.Text) = "3*" Then
                mo = 0.9999
            End If
            ' The central meridian may be given as degrees, degrees and minutes, or degrees,
            ' minutes and seconds; "105 30" gives 105.5°, about 1.841322 rad.
            dong = txtKinhdo.Text
            TachXau((dong))
            If UBound(MangXau) = 0 Then
                Lo = Val(MangXau(0))
            End If
            If UBound(MangXau) = 1 Then
                Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60
            End If
            If UBound(MangXau) = 2 Then
                Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
            End If
            Lo = (Lo * Math.PI) / 180
            ' Cac he so dung cho loi 2
            Dim N0 As Double
            ' N0 to N8 follow the recurrence N(k) = (k+1)/k · e2 · N(k-2), starting from a(1 -
            ' e2), and A0 to A8 combine them into the coefficients of the meridian arc length
            ' series used for Xo.
            N0 = aa * (1 - e2)
            Dim N2, N4, N6, N8 As Double
            N2 = 3 * e2 * N0 / 2
            N4 = 5 * e2 * N2 / 4
            N6 = 7 * e2 * N4 / 6
            N8 = 9 * e2 * N6 / 8
            Dim A0, A2, A4, A6, A8 As Double
            A0 = N0 + N2 / 2 + 3 * N4 / 8 + 5 * N6 / 16 + 35 * N8 / 128
            A2 = N2 / 2 + N4 / 2 + 15 * N6 / 32 + 7 * N8 / 16
            A4 = N4 / 8 + 3 * N6 / 16 + 7 * N8 / 32
            A6 = N6 / 32 + N8 / 16
            A8 = N8 / 128
            'Tinh Cac Ket qua cua bien doi
            Dim y As Double
            ' For each point NN is the prime vertical radius a/√(1 - e2·sin²B), y is tan B and L
            ' the longitude difference; X is the arc length Xo plus terms in L², L⁴, L⁶ and L⁸,
            ' and Y takes terms in L, L³, L⁵ and L⁷. A point on the central meridian has L = 0, so
            ' X = Xo·mo and Y = 500000 exactly; at B = 0 Xo is 0 as well.
            For i = 0 To nxd - 1
                NN = aa / Math.Sqrt(1 - e2 * Math.Sin(diem(i).b) * Math.Sin(diem(i).b))
                L = diem(i).L - Lo
                y = Math.Tan(diem(i).b)
                W = (1 - e2 * Math.Sin(diem(i).b) * Math.Sin(diem(i).b)) / (1 - e2)
                Xo = A0 * diem(i).b - A2 * Math.Sin(2 * diem(i).b) / 2 + A4 * Math.Sin(4 * diem(i).b) / 4 - A6 * Math.Sin(6 * diem(i).b) / 6 + A8 * Math.Sin(8 * diem(i).b) / 8
                diem(i).X = Xo + (NN * Math.Sin(diem(i).b) * Math.Cos(diem(i).b) * L * L / 2) +
                            (NN * Math.Sin(diem(i).b) * Math.Cos(diem(i).b) ^ 3 * (4 * (W ^ 2) + W - y ^ 2) * (L ^ 4) / 24)
                s = NN * Math.Sin(diem(i).b) * (L ^ 6 / 720) * Math.Cos(diem(i).b) ^ 5 * (8 * W ^ 4 * (11 - 24 * y ^ 2) - 28 * W ^ 3 * (1 - 6 * y ^ 2) + W ^ 2 * (1 - 32 * y ^ 2) - W * 2 * y ^ 2 + y ^ 4) + NN * Math.Sin(diem(i).b) * (L ^ 8 / 40320) * Math.Cos(diem(i).b) ^ 7 * (1385 - 3111 * y ^ 2 + 543 * y ^ 4 - y ^ 6)
                ' Scaling comes after all series terms are summed, and only Y gets the 500000 m
                ' shift, so the equator maps to X = 0.
                diem(i).X = (diem(i).X + s) * mo
                diem(i).Y = NN * L * Math.Cos(diem(i).b) +
                            NN * (L ^ 3 / 6) * (Math.Cos(diem(i).b) ^ 3) * (W - (y ^ 2))
                s = NN * (L ^ 5 / 120) * (Math.Cos(diem(i).b) ^ 5) * (4 * (W ^ 3) * (1 - 6 * (y ^ 2)) + ((W ^ 2) * (1 + 8 * (y ^ 2))) - 2 * W * (y ^ 2) + (y ^ 4)) + NN * ((L ^ 7) / 5040) * (Math.Cos(diem(i).b) ^ 7) * (61 - 479 * (y ^ 2) + 179 * (y ^ 4) - (y ^ 6))
                ' The 500000 m false easting keeps Y positive west of the central meridian.
                diem(i).Y = (diem(i).Y + s) * mo + 500000
            Next i
        End If
        ' The inverse direction rebuilds the same ellipsoid, scale factor, central meridian and
        ' arc coefficients as the forward branch, because each branch declares its own locals.
        If OptXYBL.Checked = True Then
            For i = 0 To nxd - 1
                diem(i).Ten = Table1.Rows(i).Cells(0).Value.ToString
                diem(i).X = Val(Table1.Rows(i).Cells(1).Value)
                diem(i).Y = Val(Table1.Rows(i).Cells(2).Value)
            Next i
            aa = Val(txta.Text) : bb = Val(txtb.Text)
            Dim e2 As Double 'Binh phuong tam sai thu nhat
            e2 = 1 - bb * bb / (aa * aa)
            If OptGauss.Checked = True Then
                mo = 1
            End If
            If OptUTM.Checked = True And Trim(CboMuichieu.Text) = "6*" Then
                mo = 0.9996
            End If
            If OptUTM.Checked = True And Trim(CboMuichieu.Text) = "3*" Then
                mo = 0.9999
            End If
            dong = txtKinhdo.Text
            TachXau((dong))
            If UBound(MangXau) = 0 Then
                Lo = Val(MangXau(0))
            End If
            If UBound(MangXau) = 1 Then
                Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60
            End If
            If UBound(MangXau) = 2 Then
                Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600

            End If
            Lo = (Lo * Math.PI) / 180

            ' Cac he so dung cho loi 2
            Dim N0 As Double
            N0 = aa * (1 - e2)
            Dim N2, N4, N6, N8 As Double
            N2 = 3 * e2 * N0 / 2
            N4 = 5 * e2 * N2 / 4
            N6 = 7 * e2 * N4 / 6
            N8 = 9 * e2 * N6 / 8
            Dim A0, A2, A4, A6, A8 As Double
            A0 = N0 + N2 / 2 + 3 * N4 / 8 + 5 * N6 / 16 + 35 * N8 / 128
            A2 = N2 / 2 + N4 / 2 + 15 * N6 / 32 + 7 * N8 / 16
            A4 = N4 / 8 + 3 * N6 / 16 + 7 * N8 / 32
            A6 = N6 / 32 + N8 / 16
            A8 = N8 / 128

            ' Loi 2 Tinh Bo theo phuong phap lap XAP XI BAN DAU



            Dim t0, t1, y As Double
            ' Y loses its 500000 m offset and X its scale before the footpoint search; the offset
            ' is put back at the end of the loop.
            For i = 0 To nxd - 1
                diem(i).Y = diem(i).Y - 500000
                Xo = diem(i).X / mo
                ' Footpoint latitude by fixed-point iteration on the arc series: next B = (Xo +
                ' A2·sin2B/2 - A4·sin4B/4 + A6·sin6B/6 - A8·sin8B/8)/A0. Since diem(i).b is still
                ' 0 from ReDim, the first estimate is Xo/A0; for WGS-84 and Xo = 2300000 m that is
                ' about 0.3612 rad. The sine terms are small, so each pass shrinks the change
                ' until it is at most 1e-14 rad; a NaN difference, as from empty axes, also ends
                ' the loop.
                t1 = Xo / A0 + (A2 * Math.Sin(2 * diem(i).b) / 2 - A4 * Math.Sin(4 * diem(i).b) / 4 + A6 * Math.Sin(6 * diem(i).b) / 6 - A8 * Math.Sin(8 * diem(i).b) / 8) / A0
                Do
                    t0 = t1
                    t1 = Xo / A0 + (A2 * Math.Sin(2 * t0) / 2 - A4 * Math.Sin(4 * t0) / 4 + A6 * Math.Sin(6 * t0) / 6 - A8 * Math.Sin(8 * t0) / 8) / A0
                Loop Until Math.Abs(t1 - t0) <= 0.00000000000001 Or Double.IsNaN(t1 - t0)   'Sai so (epsilon)
                Bo = t1 'Xap xi ban dau
                y = Math.Tan(Bo)
                ' NN, MM and W are taken at the footpoint Bo. Latitude is then Bo plus a series in
                ' even powers of Y/(mo·NN) scaled by tan Bo/(mo·MM), and longitude is Lo plus a
                ' series in odd powers divided by cos Bo, so at Y = 0 the result is B = Bo and L =
                ' Lo.
                NN = aa / Math.Sqrt(1 - e2 * Math.Sin(Bo) * Math.Sin(Bo))
                MM = (1 - e2) * NN / (1 - e2 * Math.Sin(Bo) * Math.Sin(Bo))
                W = (1 - e2 * Math.Sin(Bo) * Math.Sin(Bo)) / (1 - e2)
                'tinh toa do B THEO Bo 
                diem(i).b = Bo + (y / (mo * MM)) * (-(diem(i).Y ^ 2) / (2 * mo * NN) + ((diem(i).Y ^ 4) / (24 * mo ^ 3 * NN ^ 3)) * (-4 * W ^ 2 + 9 * W * (1 - y ^ 2) + 12 * y ^ 2) - ((diem(i).Y ^ 6) / (720 * mo ^ 5 * NN ^ 5)) * (8 * W ^ 4 * (11 - 24 * y ^ 2) - 12 * W ^ 3 * (21 - 71 * y ^ 2) + 15 * W ^ 2 * (15 - 98 * y ^ 2 + 15 * y ^ 4) + 180 * W * (5 * y ^ 2 - 3 * y ^ 4) + 360 * y ^ 4) + ((diem(i).Y ^ 8) / (40320 * mo ^ 7 * NN ^ 7)) * (1385 + 3633 * y ^ 2 + 4095 * y ^ 4 + 1575 * y ^ 6))
                'tinh toa do L theo Bo 
                diem(i).L = Lo + (diem(i).Y / (mo * NN) - ((diem(i).Y ^ 3) / (6 * mo ^ 3 * NN ^ 3)) * (W + 2 * y ^ 2) + ((diem(i).Y ^ 5) / (120 * mo ^ 5 * NN ^ 5)) * (-4 * W ^ 3 * (1 - 6 * y ^ 2) + W ^ 2 * (9 - 68 * y ^ 2) + 72 * W * y ^ 2 + 24 * y ^ 4) - ((diem(i).Y ^ 7) / (5040 * mo ^ 7 * NN ^ 7)) * (61 + 662 * y ^ 2 + 1320 * y ^ 4 + 720 * y ^ 6)) / Math.Cos(Bo)
                ' Restores the entered Y so the reports list the input coordinates unchanged.
                diem(i).Y = diem(i).Y + 500000
            Next i
        End If
        ' Both writers run before Coloi is checked, so one report may be written even when the
        ' other's file cannot be opened, but then neither is shown.
        Call GhiKetQuaRaTepText()
        Call GhiKetQuaRaTepWord()
        If Coloi Then Exit Sub
        'Hiển thị lên form chọn định dạng tệp tin muốn mở
        frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
        ' frmFormatFile is shown modally and its choice is read from FormatFile; any value other
        ' than "Text" loads the RTF report.
        frmFormatFile.ShowDialog()
        If FormatFile = "Text" Then
            sFile = GetFolderPath(SpecialFolder.Personal) & "\CalviMex\KQCDBLXY.kq"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)

        Else
            sFile = GetFolderPath(SpecialFolder.Personal) & "\CalviMex\KQCDBLXY.doc"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)

        End If
        'Hiển thị nội dung ra giao diện window
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        ' Minimizing this form triggers frmCDBLXY_Resize, which returns frmDocument with the
        ' loaded report to normal size.
        Me.WindowState = FormWindowState.Minimized

        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = vbYes Then
            ' Opens the RTF report with the program the system associates with .doc files.
            System.Diagnostics.Process.Start(GetFolderPath(SpecialFolder.Personal) & "\CalviMex\KQCDBLXY.doc")
        End If

    End Sub

    Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Loads a points file: the first line is the description, and the field count of the second
    ''' line fixes the format for the whole file. Seven fields (name, B as degrees minutes seconds,
    ''' L likewise) select BL to XY; three fields (name, X, Y) select XY to BL; any other count
    ''' leaves the grid unchanged. Tabs and commas act as separators, so "P1,21,01,30,105,45,10"
    ''' fills one row with B "21 01 30" and L "105 45 10".
    ''' </summary>
    Public Sub mnudocsolieututep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudocsolieututep.Click
        On Error GoTo Loi
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu chuyển đổi BL sang XY và ngược lại"
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
            txtMota.Text = LineInput(1)
            dong = LineInput(1)
            Do While InStr(dong, Chr(9), CompareMethod.Binary) <> 0
                dong = Replace(dong, Chr(9), " ", , , CompareMethod.Binary)
            Loop
            Do While InStr(dong, ",", CompareMethod.Binary) <> 0
                dong = Replace(dong, ",", " ", , , CompareMethod.Binary)
            Loop
            Call TachXau(dong)
            If UBound(MangXau) = 6 Then
                OptBLXY.Checked = True
                i = 1
                ' RowCount is kept one above the number of loaded points, so an empty row always
                ' follows the data; with 3 points RowCount is 4.
                Table1.RowCount = i + 1
                Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Table1.Rows(i - 1).Cells(0).Value = MangXau(0)
                Table1.Rows(i - 1).Cells(1).Value = MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                Table1.Rows(i - 1).Cells(2).Value = MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                Do While Not (EOF(1))
                    dong = LineInput(1)
                    Do While InStr(dong, Chr(9), CompareMethod.Binary) <> 0
                        dong = Replace(dong, Chr(9), " ", , , CompareMethod.Binary)
                    Loop
                    Do While InStr(dong, ",", CompareMethod.Binary) <> 0
                        dong = Replace(dong, ",", " ", , , CompareMethod.Binary)
                    Loop
                    ' A blank line ends the data even if more lines follow it.
                    If Trim(dong) = "" Then Exit Do
                    Call TachXau(dong)

                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0)
                    Table1.Rows(i - 1).Cells(1).Value = MangXau(1) & " " & MangXau(2) & " " & MangXau(3)
                    Table1.Rows(i - 1).Cells(2).Value = MangXau(4) & " " & MangXau(5) & " " & MangXau(6)
                Loop
            End If
            'kiem tra tep co dinh dang toa do vuong goc
            If UBound(MangXau) = 2 Then
                OptXYBL.Checked = True
                i = 1
                Table1.RowCount = i + 1
                Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Table1.Rows(i - 1).Cells(0).Value = MangXau(0)
                Table1.Rows(i - 1).Cells(1).Value = MangXau(1)
                Table1.Rows(i - 1).Cells(2).Value = MangXau(2)
                Do While Not (EOF(1))
                    dong = LineInput(1)
                    Do While InStr(dong, Chr(9), CompareMethod.Binary) <> 0
                        dong = Replace(dong, Chr(9), " ", , , CompareMethod.Binary)
                    Loop
                    Do While InStr(dong, ",", CompareMethod.Binary) <> 0
                        dong = Replace(dong, ",", " ", , , CompareMethod.Binary)
                    Loop
                    If Trim(dong) = "" Then Exit Do
                    Call TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0)
                    Table1.Rows(i - 1).Cells(1).Value = MangXau(1)
                    Table1.Rows(i - 1).Cells(2).Value = MangXau(2)
                Loop
            End If
            FileClose(1)
        End If
        Exit Sub
' Any error while reading, such as a later line with fewer fields than the format needs, lands
' here; the file is closed and rows already loaded stay in the grid.
Loi:
        FileClose(1)
        MsgBox("Tệp số liệu nhập không đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    ''' <summary>
    ''' Saves the description and then every grid row, including incomplete or empty ones, one line
    ''' each in the field order mnudocsolieututep_Click reads back. PrintLine places its several
    ''' values in separate print zones, separated by spaces.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error Resume Next
        Dim b, d As String
        Dim a As String
        a = "" : b = "" : d = ""
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' Cancelling the dialog leaves FileName empty, so FileOpen fails; the error is suppressed
        ' and, because the name is empty, no message is shown either.
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        a = txtMota.Text
        PrintLine(1, a)
        For i = 0 To Table1.RowCount - 1
            PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
        Next i
        FileClose(1)
        If Err.Number <> 0 And DlgCommonDialogSave.FileName <> "" Then
            MsgBox("Không lưu được tệp số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
        End If
    End Sub

    ''' <summary>
    ''' Opens help.chm from the application folder in the Windows HTML Help viewer.
    ''' </summary>
    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim a As String
        a = My.Application.Info.DirectoryPath & "\help.chm"
        System.Diagnostics.Process.Start("hh.exe", a)
    End Sub

    ''' <summary>
    ''' Starts a new data set by emptying the description and the grid; errors are suppressed.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        txtMota.Text = ""
        Table1.Clear()
    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Switches the column headings and the button caption between the two directions;
    ''' Command1_Click decides the direction from OptBLXY and OptXYBL, not from these labels.
    ''' </summary>
    Private Sub OptXYBL_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptXYBL.CheckedChanged
        If OptXYBL.Checked = True Then
            Table1.Columns(1).HeaderCell.Value = "        X ( m )   "
            Table1.Columns(2).HeaderCell.Value = "        Y ( m )   "
            Command1.Text = "XY=>BL"
        Else
            Table1.Columns(1).HeaderCell.Value = "  B  ( o     '     "" )"
            Table1.Columns(2).HeaderCell.Value = "  L  ( o     '     "" )"
            Command1.Text = "BL=>XY"
        End If
    End Sub

    ''' <summary>
    ''' The named ellipsoids fill in fixed semi-major and semi-minor axes and lock the fields;
    ''' "Ellips khác" empties and unlocks them so the user can type their own.
    ''' </summary>
    Private Sub CboEllips_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboEllips.SelectedIndexChanged
        Select Case CboEllips.Text
            Case "WGS-84"
                ' The values are set as text with "." as the decimal point, because Val later
                ' reads only "." as the decimal point.
                txta.Text = "6378137"
                txtb.Text = "6356752.31424783"
                txta.Enabled = False
                txtb.Enabled = False
            Case "Krasovski"
                txta.Text = "6378245"
                txtb.Text = "6356863.01877305"
                txta.Enabled = False
                txtb.Enabled = False
            Case "Ellips khác"
                txta.Text = ""
                txtb.Text = ""
                txta.Enabled = True
                txtb.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' Selects the whole description on entering the box so typing replaces it.
    ''' </summary>
    Private Sub txttenluoi_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtMota.Enter
        txtMota.SelectAll()
    End Sub


End Class
