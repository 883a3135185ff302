' Fits a four-parameter plane similarity transformation between two rectangular coordinate systems
' by least squares, then writes the results as a report. Command1_Click reads the complete leading
' rows of both grids, centres the system-2 points on their mean and builds two observation
' equations per common point. It then solves the normal equations, and GhiKetQuaRaTepWord applies
' the solved parameters to every system-2 point. Points are matched by position: row i of table 1
' pairs with row i of table 2 for the first nst rows. Every intermediate value is a form field, so
' a report writer depends on Command1_Click having filled those fields first.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmCDXY
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Loop counters are form fields that every method shares, and Soluong, both report writers and
	''' Command1_Click all reuse i. None of these methods may be called from inside another's loop
	''' over i, or that loop's position would be overwritten.
	''' </summary>
	Dim j, i, k As Short

	''' <summary>
	''' Count of complete leading rows in table 1, which are the common points. Soluong sets it, and
	''' so does loading a data file.
	''' </summary>
	Dim nst As Short
	''' <summary>
	''' Count of complete leading rows in table 2. Every one of them is transformed, and its first
	''' nst rows must be the same points as table 1.
	''' </summary>
	Dim nxd As Short
	''' <summary>
	''' Standard error of unit weight, computed from the residuals in V after the solution.
	''' </summary>
	Dim mo As Double
	Dim s As Double
	Dim max As Double
	''' <summary>
	''' Transformed coordinates of the table-2 point currently being written. The report loops
	''' recompute them for each row.
	''' </summary>
	Dim XX As Double
	''' <summary>
	''' Mean of all nxd system-2 X values (y0 holds the Y mean). After Command1_Click, diem2 stores
	''' coordinates minus these means, so every printed original coordinate adds them back.
	''' </summary>
	Dim x0 As Double
	Dim y0 As Double
	Dim YY As Double
    ''' <summary>
    ''' Job title taken from txtMota, which the text report centres under its heading.
    ''' </summary>
    Dim Tenluoi As String
    ''' <summary>Set by a report writer that cannot open its file, e.g. one still open in Word.</summary>
    Dim Coloi As Boolean

    ''' <summary>
    ''' One grid row: the point name and its X and Y in metres.
    ''' </summary>
    Private Structure Point
        Dim ten As String
        Dim X As Double
        Dim Y As Double
    End Structure

    ''' <summary>
    ''' diem1 holds table-1 rows and diem2 holds table-2 rows, with the same index referring to the
    ''' same common point.
    ''' </summary>
    Dim diem1() As Point
    Dim diem2() As Point
    ''' <summary>
    ''' Observation matrix with two rows per common point. Columns 0 to 3 hold the coefficients of
    ''' the four unknowns, and column 4 holds the negated system-1 coordinate.
    ''' </summary>
    Dim a(,) As Double
    ''' <summary>
    ''' Normal matrix: rows and columns 0 to 3 hold AᵀA, and column 4 holds Aᵀ times column 4 of a.
    ''' The 4×4 block is inverted in place.
    ''' </summary>
    Dim n(,) As Double
    ''' <summary>
    ''' Residual of each observation row, in metres.
    ''' </summary>
    Dim V() As Double
    ''' <summary>
    ''' Solved parameters: X(0) and X(1) are the shifts applied to centred system-2 coordinates, and
    ''' X(2) and X(3) are the pair c, d in X1 = X(0) + c·x − d·y and Y1 = X(1) + c·y + d·x.
    ''' </summary>
    Dim X(4) As Double

    ''' <summary>
    ''' Every way of closing this form goes through Dispose, so this handler is where frmDocument
    ''' gets maximized again.
    ''' </summary>
    Private Sub frmCDXY_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub
    Private Sub frmCDXY_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

	''' <summary>
	''' Sets widths and header captions for the three columns (name, X, Y) of both grids.
	''' </summary>
	Private Sub frmCDXY_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '*************************************************
        MFCTable1.Clear()
        MFCTable1.Columns(0).Width = 100
        MFCTable1.Columns(0).HeaderCell.Value = "Tên điểm hệ 1"

        MFCTable1.Columns(1).Width = 110
        MFCTable1.Columns(1).HeaderCell.Value = "Tọa độ X1 (m)"

        MFCTable1.Columns(2).Width = 100
        MFCTable1.Columns(2).HeaderCell.Value = "Tọa độ Y1 (m)"

        MFCTable2.Clear()
        ' The coordinate columns of table 2 are right-aligned so their decimal places line up.
        MFCTable2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        MFCTable2.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        MFCTable2.Columns(0).Width = 100
        MFCTable2.Columns(0).HeaderCell.Value = "Tên điểm hệ 2"

        MFCTable2.Columns(1).Width = 110
        MFCTable2.Columns(1).HeaderCell.Value = "Tọa độ X2 (m)"

        MFCTable2.Columns(2).Width = 100
        MFCTable2.Columns(2).HeaderCell.Value = "Tọa độ Y2 (m)"

        '*************************************************
	End Sub

    ''' <summary>
    ''' While this form is minimized it stays on top and frmDocument is maximized behind it.
    ''' Restoring this form puts frmDocument back to normal size. Command1_Click minimizes the form
    ''' to show the loaded report.
    ''' </summary>
    Private Sub frmCDXY_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
    End Sub
    ''' <summary>
    ''' Counts rows from the top of each grid until the first row with any of its three cells empty.
    ''' Rows after a gap are ignored, so this fixes nst and nxd for both the computation and saving.
    ''' </summary>
    Private Sub Soluong()

        nst = 0
        nxd = 0
        For i = 1 To MFCTable1.RowCount Step 1
            ' The And operator evaluates all three tests, and a row counts only when name, X and Y
            ' are all present.
            If MFCTable1.Rows(i - 1).Cells(0).Value <> Nothing And MFCTable1.Rows(i - 1).Cells(1).Value <> Nothing And MFCTable1.Rows(i - 1).Cells(2).Value <> Nothing Then
                nst = nst + 1
            Else
                Exit For
            End If
        Next
        For i = 1 To MFCTable2.RowCount Step 1
            If MFCTable2.Rows(i - 1).Cells(0).Value <> Nothing And MFCTable2.Rows(i - 1).Cells(1).Value <> Nothing And MFCTable2.Rows(i - 1).Cells(2).Value <> Nothing Then
                nxd = nxd + 1
            Else
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes a fixed-width text report to KQCDXY.KQ under My Documents\CalviMex on file number 2.
    ''' It uses nst, nxd, x0, y0, X, diem1 and diem2 exactly as Command1_Click leaves them, and sets
    ''' Coloi and returns early if the file cannot be opened.
    ''' </summary>
    Private Sub GhiKetQuaRaTepText()
        Dim Khoangcachi1, Khoangcachj1, Khoangcachi2, Khoangcachj2, Khoangcachi3, Khoangcachj3 As String
        On Error Resume Next
        Khoangcachi1 = ""
        Khoangcachj1 = ""
        Khoangcachi2 = ""
        Khoangcachj2 = ""
        Khoangcachi3 = ""
        Khoangcachj3 = ""
        Err.Clear()
        FileOpen(2, System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDXY.KQ", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        PrintLine(2, "             KÕt Qu¶ ChuyÓn §æi HÖ To¹ §é Vu«ng Gãc ")
        ' Centres the title on column 33. A 20-character title gets 33 − 10 = 23 leading spaces.
        PrintLine(2, Space(33 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     |  ChØ  Tiªu  Kü  ThuËt  |")
        PrintLine(2, "                     *------------------------*", vbCrLf)
        PrintLine(2, "                      1.Sè  ®iÓm  song  trïng              : " & nst)
        PrintLine(2, "                      2.Sè  ®iÓm  tÝnh  chuyÓn             : " & nxd)
        PrintLine(2, "                      3.§é lÖch dXo cña hÖ 2 so víi hÖ 1   : " & VB6.Format(X(0) - x0, "0.0000") & "(m)")
        PrintLine(2, "                      4.§é lÖch dYo cña hÖ 2 so víi hÖ 1   : " & VB6.Format(X(1) - y0, "0.0000") & "(m)")
        ' The rotation angle is atan(d/c) in degrees and the scale is √(c² + d²). For example, c =
        ' 0.999 and d = 0.001 give a scale of about 0.9990005.
        PrintLine(2, "                      5.Gãc xoay trôc cña hÖ 2 so víi hÖ 1 : " & VB6.Format(Math.Atan(X(3) / X(2)) * 180 / Pi, "0.0000000") & "(®é)")
        PrintLine(2, "                      6.TØ lÖ dµi cña hÖ 2 so víi hÖ 1     : " & VB6.Format(Math.Sqrt(X(2) * X(2) + X(3) * X(3)), "0.000000"))

        '----------------------------------
        PrintLine(2, "                     *=========ooOOoo=========*", vbCrLf)
        PrintLine(2, "                     To¹  §é  §iÓm  Song Trïng")
        PrintLine(2, "                        --------*****------- ")
        PrintLine(2, "  #======================================================================#")
        PrintLine(2, "  |  S  |  Tªn   |  To¹ §é §iÓm Trong HÖ 1   |  To¹ §é §iÓm Trong HÖ 2   |")
        PrintLine(2, "  |  T  |        |-------------o-------------|-------------o-------------|")
        PrintLine(2, "  |  T  |  §iÓm  |     X(m)    |     Y(m)    |     X(m)    |    Y(m)     |")
        PrintLine(2, "  |=====|========|=============|=============|=============|=============|")
        For i = 0 To nst - 1 Step 1
            ' Pads each number to the 13-character column width. Str adds a leading space to
            ' positive numbers: X = 1234.5678 gives Str(1234) = " 1234" (5 characters), so 4
            ' spaces plus "1234.5678" makes 13. X = −12.5 gives "-12" (3 characters), so 5 spaces
            ' plus "-12.5000" also makes 13.
            If diem1(i).X > 0 Then Khoangcachi1 = Space(9 - Len(Str(Fix(diem1(i).X))))
            If diem1(i).X < 0 Then Khoangcachi1 = Space(8 - Len(Str(Fix(diem1(i).X))))
            If diem1(i).Y > 0 Then Khoangcachj1 = Space(9 - Len(Str(Fix(diem1(i).Y))))
            If diem1(i).Y < 0 Then Khoangcachj1 = Space(8 - Len(Str(Fix(diem1(i).Y))))
            If diem2(i).X + x0 > 0 Then Khoangcachi2 = Space(9 - Len(Str(Fix(diem2(i).X + x0))))
            If diem2(i).X + x0 < 0 Then Khoangcachi2 = Space(8 - Len(Str(Fix(diem2(i).X + x0))))
            If diem2(i).Y + y0 > 0 Then Khoangcachj2 = Space(9 - Len(Str(Fix(diem2(i).Y + y0))))
            If diem2(i).Y + y0 < 0 Then Khoangcachj2 = Space(8 - Len(Str(Fix(diem2(i).Y + y0))))
            ' The row number is padded the same way: for row 1, Str(1) = " 1", so 3 spaces follow
            ' it. The name is padded to 8 characters, and Math.Max keeps a longer name from
            ' producing a negative Space argument.
            PrintLine(2, "  | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem2(i).ten & Space(Math.Max(0, 8 - Len(diem2(i).ten))) & "|" & Khoangcachi1 & VB6.Format(diem1(i).X, "#0.0000") & "|" & Khoangcachj1 & VB6.Format(diem1(i).Y, "#0.0000") & "|" & Khoangcachi2 & VB6.Format(diem2(i).X + x0, "#0.0000") & "|" & Khoangcachj2 & VB6.Format(diem2(i).Y + y0, "#0.0000") & "|")
        Next i
        PrintLine(2, "  *======================================================================*" & vbCrLf)

        '---------------------------------
        PrintLine(2, "                     To¹  §é  §iÓm  TÝnh ChuyÓn ")
        PrintLine(2, "                        --------*****------- ")
        PrintLine(2, "  #======================================================================#")
        PrintLine(2, "  |  S  |  Tªn   |   To¹   §é   Ban   §Çu    |   To¹ §é Sau TÝnh ChuyÓn  |")
        PrintLine(2, "  |  T  |        |-------------o-------------|-------------o-------------|")
        PrintLine(2, "  |  T  |  §iÓm  |     X(m)    |     Y(m)    |     X(m)    |     Y(m)    |")
        PrintLine(2, "  |=====|========|=============|=============|=============|=============|")
        For i = 0 To nxd - 1 Step 1
            ' Applies the solved transformation to the centred coordinates. With X(2) = 1 and X(3)
            ' = 0, a centred point (10, −5) maps to (X(0) + 10, X(1) − 5).
            XX = X(0) + diem2(i).X * X(2) - diem2(i).Y * X(3)
            YY = X(1) + diem2(i).Y * X(2) + diem2(i).X * X(3)
            If XX > 0 Then Khoangcachi1 = Space(9 - Len(Str(Fix(XX))))
            If XX < 0 Then Khoangcachi1 = Space(8 - Len(Str(Fix(XX))))
            If YY > 0 Then Khoangcachj1 = Space(9 - Len(Str(Fix(YY))))
            If YY < 0 Then Khoangcachj1 = Space(8 - Len(Str(Fix(YY))))
            If diem2(i).X + x0 > 0 Then Khoangcachi2 = Space(9 - Len(Str(Fix(diem2(i).X + x0))))
            If diem2(i).X + x0 < 0 Then Khoangcachi2 = Space(8 - Len(Str(Fix(diem2(i).X + x0))))
            If diem2(i).Y + y0 > 0 Then Khoangcachj2 = Space(9 - Len(Str(Fix(diem2(i).Y + y0))))
            If diem2(i).Y + y0 < 0 Then Khoangcachj2 = Space(8 - Len(Str(Fix(diem2(i).Y + y0))))
            PrintLine(2, "  | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem2(i).ten & Space(Math.Max(0, 8 - Len(diem2(i).ten))) & "|" & Khoangcachi2 & VB6.Format(diem2(i).X + x0, "#0.0000") & "|" & Khoangcachj2 & VB6.Format(diem2(i).Y + y0, "#0.0000") & "|" & Khoangcachi1 & VB6.Format(XX, "#0.0000") & "|" & Khoangcachj1 & VB6.Format(YY, "#0.0000") & "|")
        Next i
        PrintLine(2, "  *======================================================================*" & vbCrLf)
        '-------------------------------------------------
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        If Len(Str(DateAndTime.Day(Today))) = 2 Then Khoangcachi1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then Khoangcachi1 = ""
        If Len(Str(DateAndTime.Month(Today))) = 2 Then Khoangcachj1 = "0"
        If Len(Str(DateAndTime.Month(Today))) = 3 Then Khoangcachj1 = ""
        PrintLine(2, "                               Ngµy " & Khoangcachi1 & DateAndTime.Day(Today) & " Th¸ng " & Khoangcachj1 & DateAndTime.Month(Today) & " N¨m " & DateAndTime.Year(Today), vbCrLf)
        ' Only the major and minor parts of the application version are printed.
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
        Beep()
    End Sub
    ''' <summary>
    ''' Writes the same results as RTF to KQCDXY.doc on file number 5, and Command1_Click later
    ''' loads that file into frmDocument.rtfText. Text containing Vietnamese characters goes through
    ''' UnicodeToRTF, while pure RTF control lines are written as they are.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        Dim Khoangcachi1, Khoangcachj1, Khoangcachi2, Khoangcachj2, Khoangcachi3, Khoangcachj3 As String
        On Error Resume Next
        Khoangcachi1 = ""
        Khoangcachj1 = ""
        Khoangcachi2 = ""
        Khoangcachj2 = ""
        Khoangcachi3 = ""
        Khoangcachj3 = ""
        ' Written to the CalviMex folder under My Documents, which must already exist.
        ' OpenMode.Output overwrites the file on every run.
        Err.Clear()
        FileOpen(5, System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDXY.doc", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        ' The document header sets A4 paper (11907 × 16840 twips), the margins in twips and a
        ' centred footer that shows the PAGE field. The footer group is closed by the "\par }"
        ' that begins the next line.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28      KẾT QUẢ CHUYỂN ĐỔI TỌA ĐỘ VUÔNG GÓC PHẲNG"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txtMota.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Các chỉ tiêu kỹ thuật"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm song trùng  : " & nst))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm tính chuyển : " & nxd))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Độ lệch dXo của hệ 2 so với hệ 1   : " & VB6.Format(X(0) - x0, "0.0000") & "(m)"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Độ lệch dYo của hệ 2 so với hệ 1   : " & VB6.Format(X(1) - y0, "0.0000") & "(m)"))
        ' The degree sign is written as a superscript "o" after the angle.
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Góc xoay trục củaa hệ 2 so với hệ 1 : " & VB6.Format(Math.Atan(X(3) / X(2)) * 180 / Pi, "0.0000000") & "{\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Tỉ lệ dài của hệ 2 so với hệ 1     : " & VB6.Format(Math.Sqrt(X(2) * X(2) + X(3) * X(3)), "0.000000")))
        PrintLine(5, "\par")
        '-----------------------------------------------------------------------------------------------------------------------------
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng toạ độ điểm song trùng"))
        PrintLine(5, "\par")
        ' Cell 1
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        ' Cell 2
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        ' Cell 3
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        ' Cell 4
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ hệ 1 \cell \qc\intbl Toạ độ hệ 2 \cell \intbl\row }"))
        ' Dòng thứ hai của bảng 
        PrintLine(5, "\trowd \trgaph100\trleft ")
        ' Cell 1
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        ' Cell 2
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        ' Cell 3
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        ' Cell 3
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        ' Cell 3
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        ' Cell 4 to rong do trong Bang
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, UnicodeToRtf("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \intbl\row }"))
        ' Dong kế tiếp 
        PrintLine(5, "\trowd \trgaph100\trleft ")
        ' Cell 1
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        ' Cell 2
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        ' Cell 3
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        ' Cell 3
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        ' Cell 4
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        ' Cell 4 to rong do trong Bang
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")

        ' Each data row after the first begins by closing the previous row with \row. That keeps
        ' the row separator right whatever nst is, and the final \row comes after the loop.
        For i = 0 To nst - 1 Step 1
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            ' Print adds no line break, so one table row is built from two Print calls. \fs28
            ' selects 14-point text.
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & UnicodeToRTF(diem1(i).ten) & " \cell \qc\intbl " & VB6.Format(diem1(i).X, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem1(i).Y, "#0.000"))
            Print(5, " \cell \qc\intbl " & VB6.Format(diem2(i).X + x0, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem2(i).Y + y0, "#0.000") & " \cell }")
        Next i
        ' Closes the last data row and ends table mode with \pard. With nst = 0 this emits a \row
        ' without any cells.
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        '------------------------------------------------------------------------------------------------------------------------------
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng toạ độ điểm tính chuyển"))
        PrintLine(5, "\par")
        ' Dong thu nhat cua bang
        ' Cell 1
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        ' Cell 2
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        ' Cell 3
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        ' Cell 4
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ ban đầu \cell \qc\intbl Toạ độ sau khi tính chuyển \cell \intbl\row }"))
        ' Dòng thứ hai của bảng 
        PrintLine(5, "\trowd \trgaph100\trleft ")
        ' Cell 1
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        ' Cell 2
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        ' Cell 3
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        ' Cell 3
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        ' Cell 3
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        ' Cell 4 to rong do trong Bang
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, UnicodeToRtf("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \intbl\row }"))
        ' Dong kế tiếp 
        PrintLine(5, "\trowd \trgaph100\trleft ")
        ' Cell 1
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        ' Cell 2
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        ' Cell 3
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        ' Cell 3
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        ' Cell 4
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        ' Cell 4 to rong do trong Bang
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
        ' Same transformation as in the text report, written to the second table next to each
        ' point's original coordinates.
        For i = 0 To nxd - 1 Step 1
            XX = X(0) + diem2(i).X * X(2) - diem2(i).Y * X(3)
            YY = X(1) + diem2(i).Y * X(2) + diem2(i).X * X(3)
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & UnicodeToRTF(diem2(i).ten) & " \cell \qc\intbl " & VB6.Format(diem2(i).X + x0, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem2(i).Y + y0, "#0.000"))
            Print(5, " \cell \qc\intbl " & VB6.Format(XX, "#0.000") & " \cell \qc\intbl " & VB6.Format(YY, "#0.000") & " \cell }")
        Next i
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, "\par          ---------------------------------------------------------")
        If Len(Str(DateAndTime.Day(Today))) = 2 Then Khoangcachi1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then Khoangcachi1 = ""
        If Len(Str(DateAndTime.Month(Today))) = 2 Then Khoangcachj1 = "0"
        If Len(Str(DateAndTime.Month(Today))) = 3 Then Khoangcachj1 = ""
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & Khoangcachi1 & DateAndTime.Day(Today) & " tháng " & Khoangcachj1 & DateAndTime.Month(Today) & " năm " & DateAndTime.Year(Today)))
        PrintLine(5, UnicodeToRTF("\par            Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par          ----------------------ooo0ooo -------------------------")
        ' Closes the body group and the outer document group opened on the header line.
        PrintLine(5, "\par}}")
        FileClose(5)
    End Sub
    ''' <summary>
    ''' Runs the whole job: count rows, read both grids, centre, build observations, solve, compute
    ''' residuals, write the RTF report, then show it. The progress bar marks each stage, and the
    ''' Err checks below end the job early.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        '----------------------------------------------------*
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        Coloi = False
        ' The title is captured here so the report writers can read it from the field.
        Tenluoi = txtMota.Text
        Soluong()
        ' These arrays are sized by nxd although only 2*nst rows are filled. Table 2 must
        ' therefore have at least as many complete rows as table 1, because its first nst rows are
        ' the common points; otherwise filling the condition rows below fails, and so does
        ' reading a cell that is not a number. Either error stops the job with a message.
        ReDim a(2 * nxd, 4)
        ' Five by five so that row and column 4 can carry the right-hand side next to the 4×4
        ' normal block.
        ReDim n(4, 4)
        ReDim V(2 * nxd)
        ReDim diem1(nst)
        ReDim diem2(nxd)
        ' Clears any error left from earlier steps, so the check after the observation rows
        ' reports only failures from reading cells or filling a.
        Err.Clear()
        For i = 0 To nst - 1 Step 1
            diem1(i).ten = MFCTable1.Rows(i).Cells(0).Value.ToString
            ' Assigning the cell's Object value to a Double converts it. Text that is not a number
            ' raises an error that is caught by the check below.
            diem1(i).X = MFCTable1.Rows(i).Cells(1).Value
            diem1(i).Y = MFCTable1.Rows(i).Cells(2).Value
        Next i
        For i = 0 To nxd - 1 Step 1
            diem2(i).ten = MFCTable2.Rows(i).Cells(0).Value.ToString
            diem2(i).X = MFCTable2.Rows(i).Cells(1).Value
            diem2(i).Y = MFCTable2.Rows(i).Cells(2).Value
        Next i
        ProgressBar1.Value = 10
        '----------------------------------------------------
        x0 = 0
        y0 = 0
        '----------------------------------------------------
        For i = 0 To nxd - 1 Step 1
            ' Takes the mean over all nxd system-2 points, not only the common ones. For example,
            ' X values 100 and 300 give x0 = 200.
            x0 = x0 + diem2(i).X / nxd
            y0 = y0 + diem2(i).Y / nxd
        Next i
        '----------------------------------------------------
        For i = 0 To nxd - 1 Step 1
            ' After this, the points from that example become −100 and +100. The small centred
            ' values keep the sums in the normal matrix well scaled, and every later use adds x0
            ' and y0 back.
            diem2(i).X = diem2(i).X - x0
            diem2(i).Y = diem2(i).Y - y0
        Next i
        '========================================================================
        '----------------------------------------------------
        ProgressBar1.Value = 15
        For i = 0 To nst - 1 Step 1
            ' Row 2i states X1 = X(0) + x·X(2) − y·X(3) and row 2i+1 states Y1 = X(1) + y·X(2) +
            ' x·X(3). Each row stores the negated system-1 value in column 4, so a row times the
            ' parameters plus column 4 equals the residual.
            a(2 * i, 0) = 1
            a(2 * i, 1) = 0
            a(2 * i, 2) = diem2(i).X
            a(2 * i, 3) = -diem2(i).Y
            a(2 * i, 4) = -diem1(i).X
            a(2 * i + 1, 0) = 0
            a(2 * i + 1, 1) = 1
            a(2 * i + 1, 2) = diem2(i).Y
            a(2 * i + 1, 3) = diem2(i).X
            a(2 * i + 1, 4) = -diem1(i).Y
        Next i
        If Err.Number <> 0 Then MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi") : ProgressBar1.Visible = False : Exit Sub
        '----------------------------------------------------------------------*
        ProgressBar1.Value = 30
        ' Forms N = AᵀA in columns 0 to 3, plus column 4 equal to Aᵀ times column 4 of a, summing
        ' over the 2·nst rows actually filled.
        For i = 0 To 3 Step 1
            For j = 0 To 4 Step 1
                n(i, j) = 0
                For k = 0 To 2 * nst - 1 Step 1
                    n(i, j) = n(i, j) + a(k, i) * a(k, j)
                Next k
            Next j
        Next i
        '----------------------------------------------------------------------*
        ProgressBar1.Value = 40
        ' Gauss–Jordan inversion of the 4×4 block in place, without row swaps. Each n(i, i) must
        ' be non-zero when it is reached. With fewer than two common points a pivot becomes zero,
        ' and the Double division gives infinite or NaN values instead of raising an error.
        For i = 0 To 3 Step 1
            For j = 0 To 3 Step 1
                If j <> i Then
                    n(i, j) = n(i, j) / n(i, i)
                End If
            Next j
            ' The pivot is replaced by its reciprocal, and the lines that follow update the other
            ' rows and then the pivot column.
            n(i, i) = 1 / n(i, i)
            For k = 0 To 3 Step 1
                If k <> i Then
                    For j = 0 To 3 Step 1
                        If j <> i Then
                            n(k, j) = n(k, j) - n(k, i) * n(i, j)
                        End If
                    Next j
                    n(k, i) = -n(k, i) * n(i, i)
                End If
            Next k
        Next i
        ProgressBar1.Value = 60
        ' Solves X = −N⁻¹·(column 4). Because column 4 of a holds negated observations, this
        ' equals N⁻¹Aᵀl.
        For i = 0 To 3 Step 1
            X(i) = 0
            For j = 0 To 3 Step 1
                X(i) = X(i) - n(i, j) * n(j, 4)
            Next j
        Next i

        '----------------------------------------------------------------------*
        ProgressBar1.Value = 70
        ' Each residual is its observation row times the solution plus the stored negated
        ' observation, which is the computed value minus the system-1 coordinate.
        For i = 0 To 2 * nst - 1 Step 1
            V(i) = a(i, 4)
            For j = 0 To 3 Step 1
                V(i) = V(i) + a(i, j) * X(j)
            Next j
        Next i
        '----------------------------------------------------------------------*
        mo = 0
        For i = 0 To 2 * nst - 1 Step 1
            mo = mo + V(i) * V(i)
        Next i
        ' Divides the sum of squared residuals by the redundancy 2·nst − 4 (four unknowns). For
        ' example, nst = 3 divides by 2. With nst = 2 the redundancy is zero, so the division is
        ' skipped and mo keeps the raw sum.
        If nst <> 2 Then mo = Math.Sqrt(mo / (2 * nst - 4))
        '----------------------------------------------------------------------*
        ProgressBar1.Value = 90
        ' Only the RTF report is written here. If that file cannot be opened, Coloi ends the job
        ' before loading.
        GhiKetQuaRaTepWord()
        If Coloi Then ProgressBar1.Visible = False : Exit Sub
        '----------------------------------------------------------------------*
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        '----------------------------------------------------------------------*
        mdString.sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDXY.doc"
        ' Load the file.
        frmDocument.rtfText.LoadFile(mdString.sFile, RichTextBoxStreamType.RichText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & mdString.sFile
        ' Minimizing fires frmCDXY_Resize, which keeps this form on top and maximizes frmDocument
        ' to show the report.
        Me.WindowState = FormWindowState.Minimized
        ' Process.Start opens the file with whatever program is associated with .doc.
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", vbApplicationModal + vbInformation + vbYesNo, "Thông báo") = vbYes Then
            Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDXY.doc")
        End If

    End Sub
    Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Loads a data file into both grids, in the layout that mnughisolieuratep_Click writes. Any
    ''' error jumps to L0, which closes file 1 and shows a format error message.
    ''' </summary>
    Public Sub mnudocsolieututep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudocsolieututep.Click
        On Error GoTo L0
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu chuyển đổi hệ toạ độ vuông góc phẳng"
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName = "" Then Exit Sub
        FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
        ' File layout: the title on the first line, then nst and nxd. After that come nst lines of
        ' name, X and Y for table 1, then nxd such lines for table 2.
        ' The title is its whole first line, as mnughisolieuratep_Click writes it, commas included.
        Tenluoi = LineInput(1)
        txtMota.Text = Tenluoi
        ' Input reads the two counts that follow the title line, separated by spaces.
        Input(1, nst)
        Input(1, nxd)
        ' Each grid gets one row more than the point count. A count of zero leaves that grid's row
        ' count unchanged.
        If nst > 0 Then MFCTable1.RowCount = nst + 1
        If nxd > 0 Then MFCTable2.RowCount = nxd + 1
        For i = 1 To nst Step 1
            dong = LineInput(1)
            ' Tabs and commas become spaces, so name, X and Y may be separated by any of the
            ' three.
            Do While InStr(dong, vbTab) <> 0
                dong = Replace(dong, vbTab, " ")
            Loop
            Do While InStr(dong, ",") <> 0
                dong = Replace(dong, ",", " ")
            Loop
            ' TachXau splits the line, and its first three MangXau entries go into the name, X and
            ' Y cells, kept as text until Command1_Click converts them.
            TachXau(dong)
            ' Row headers show 1-based point numbers.
            MFCTable1.Rows(i - 1).HeaderCell.Value = CStr(i)
            MFCTable1.Rows(i - 1).Cells(0).Value = MangXau(0)
            MFCTable1.Rows(i - 1).Cells(1).Value = MangXau(1)
            MFCTable1.Rows(i - 1).Cells(2).Value = MangXau(2)
        Next i
        For i = 1 To nxd Step 1
            dong = LineInput(1)
            Do While InStr(dong, vbTab) <> 0
                dong = Replace(dong, vbTab, " ")
            Loop
            Do While InStr(dong, ",") <> 0
                dong = Replace(dong, ",", " ")
            Loop
            TachXau(dong)
            MFCTable2.Rows(i - 1).HeaderCell.Value = CStr(i)
            MFCTable2.Rows(i - 1).Cells(0).Value = MangXau(0)
            MFCTable2.Rows(i - 1).Cells(1).Value = MangXau(1)
            MFCTable2.Rows(i - 1).Cells(2).Value = MangXau(2)
        Next i
        FileClose(1)
        Exit Sub
' Reached on any error after the dialog. File 1 is closed even if it was never opened.
L0:
        FileClose(1)
        MsgBox("Tệp số liệu nhập không đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
    ''' <summary>
    ''' Saves the title, both counts and the complete rows of each grid, in the layout
    ''' mnudocsolieututep_Click reads back.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error GoTo L0
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        ' This local Tenluoi hides the form field, so saving does not change the title the reports
        ' use.
        Dim Tenluoi As String
        Tenluoi = txtMota.Text
        ' Soluong sets nst and nxd, so only the complete leading rows are saved, and the counts
        ' match the rows written.
        Soluong()
        PrintLine(1, Tenluoi)
        ' Both counts share one line, separated by a space, which is how the reader's two Input
        ' calls expect them.
        PrintLine(1, nst & " " & nxd)
        For i = 1 To nst Step 1
            ' PrintLine with several values places them in separate print zones on one line, and
            ' the reader splits them again on whitespace.
            PrintLine(1, MFCTable1.Rows(i - 1).Cells(0).Value, MFCTable1.Rows(i - 1).Cells(1).Value, MFCTable1.Rows(i - 1).Cells(2).Value)
        Next i
        For i = 1 To nxd Step 1
            PrintLine(1, MFCTable2.Rows(i - 1).Cells(0).Value, MFCTable2.Rows(i - 1).Cells(1).Value, MFCTable2.Rows(i - 1).Cells(2).Value)
        Next i
        FileClose(1)
        Exit Sub
L0:
        FileClose(1)
        MsgBox("Không ghi được tệp số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    ''' <summary>
    ''' Opens help.chm from the application folder with hh.exe.
    ''' </summary>
    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim path As String
        path = My.Application.Info.DirectoryPath
        path = path & "\help.chm"
        Process.Start("hh.exe", path)
    End Sub

    ''' <summary>
    ''' Clears the title and both grids so a new job can be entered.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        txtMota.Text = ""
        Call MFCTable1.Clear()
        Call MFCTable2.Clear()
    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Me.Dispose()
    End Sub

End Class
