' Estimates seven transformation parameters between two three-dimensional Cartesian coordinate
' systems by least squares, then applies them to a list of points. Table 1 holds the common points
' in system 1. Table 2 holds the same points in the same order in system 2, followed by any
' further points to transform. Command1_Click counts complete rows with Soluong, copies them into
' diem1 and diem2, builds the condition matrix a and solves the normal equations into X.
' GhiKetQuaRaTepWord then writes an RTF report, which Command1_Click loads into frmDocument. The
' menu handlers save and reload both tables in a text file whose first line is the description and
' whose second holds the two counts; counters, counts, points and parameters are form fields, so
' each step reads what the previous one left there.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmCDXYZ
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' j, i and k are loop counters shared by every method of the form, so a method must not call
	''' another that loops on the same counter from inside its own loop. Being Short, they overflow
	''' once a loop must pass 32767, which for the condition rows means more than 10922 common
	''' points.
	''' </summary>
	Dim j As Short
    Dim i As Short
    Dim k As Short
    ''' <summary>
    ''' nst is the number of common points, the leading complete rows of table 1. nxd is the same
    ''' count for table 2, which covers the common points and the points to transform. Both are set
    ''' by Soluong and by loading a file.
    ''' </summary>
    Private nst As Short
    Dim nxd As Short
	Dim mo, s As Double
	Dim max As Double
	''' <summary>
	''' The reports add x0, y0 and z0 to system 2 coordinates before printing them, and report the
	''' shifts as X(0), X(1), X(2) minus these values.
	''' </summary>
	Dim y0 As Double
	Dim x0 As Double
	Dim z0 As Double
	''' <summary>
	''' Transformed coordinates of the current point, recomputed for each row by the report writers.
	''' </summary>
	Dim YY As Double
	Dim XX As Double
	Dim ZZ As Double
	''' <summary>
	''' Description text printed as the report title; Command1_Click copies it from txtMota, and
	''' loading a file sets it from the file's first line.
	''' </summary>
	Dim Tenluoi As String
	''' <summary>Set by the report writer when it cannot open its file, e.g. one still open in Word.</summary>
	Dim Coloi As Boolean
	
	'Khai bao 2 mang diem:
	Dim diem1() As Point
	''' <summary>
	''' diem1 holds table 1 and diem2 table 2, both copied by Command1_Click. For each index below
	''' nst the two entries are taken as the same point, paired by row order, not by name.
	''' </summary>
	Dim diem2() As Point
	''' <summary>
	''' a has three condition rows per common point and eight columns, the seven unknowns plus the
	''' constant term. n receives AᵀA in columns 0 to 6 with Aᵀl in column 7, and V receives the
	''' residual of each condition row.
	''' </summary>
	Dim a(,) As Double
	Dim n(,) As Double
	Dim V() As Double
	''' <summary>
	''' X(0) to X(6) are the solved dX, dY, dZ, ex, ey, ez and dm that both report writers read.
	''' </summary>
	Dim X(8) As Double
    ''' <summary>
    ''' One row of a table: the name from column 0 and the coordinates from columns 1 to 3.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
    End Structure
	
	''' <summary>
	''' Runs after the form is disposed, whether by closing, Command2 or the exit menu, and gives
	''' frmDocument the full window again.
	''' </summary>
	Private Sub frmCDXYZ_Disposed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Disposing here raises the Disposed handler above.
    ''' </summary>
    Private Sub frmCDXYZ_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Both tables get four columns, name then X, Y, Z, which is the layout Soluong, Command1_Click
    ''' and the file handlers index as cells 0 to 3.
    ''' </summary>
    Private Sub frmCDXYZ_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        MFCTable1.Clear()
        MFCTable1.Columns(0).Width = 100
        MFCTable1.Columns(0).HeaderCell.Value = "Tên điểm hệ 1"
        MFCTable1.Columns(1).Width = 110
        MFCTable1.Columns(1).HeaderCell.Value = "Tọa độ X1 (m)"
        MFCTable1.Columns(2).Width = 110
        MFCTable1.Columns(2).HeaderCell.Value = "Tọa độ Y1 (m)"
        MFCTable1.Columns(3).Width = 110
        MFCTable1.Columns(3).HeaderCell.Value = "Tọa độ Z1 (m)"

        MFCTable2.Clear()
        MFCTable2.Columns(0).Width = 100
        MFCTable2.Columns(0).HeaderCell.Value = "Tên điểm hệ 1"
        MFCTable2.Columns(1).Width = 110
        MFCTable2.Columns(1).HeaderCell.Value = "Tọa độ X2 (m)"
        MFCTable2.Columns(2).Width = 110
        MFCTable2.Columns(2).HeaderCell.Value = "Tọa độ Y2 (m)"
        MFCTable2.Columns(3).Width = 110
        MFCTable2.Columns(3).HeaderCell.Value = "Tọa độ Z2 (m)"
    End Sub

    ''' <summary>
    ''' Command1_Click minimizes this form after loading the report into frmDocument, and this
    ''' branch then maximizes frmDocument so the report fills the window; restoring the form shrinks
    ''' frmDocument back to normal.
    ''' </summary>
    Private Sub frmCDXYZ_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Minimized Then
            TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub

	''' <summary>
	''' Counting stops at the first row with any empty cell, so rows after a gap are neither
	''' computed nor saved. Only presence is checked here; whether the cells hold numbers is found
	''' later when Command1_Click converts them.
	''' </summary>
	Private Sub Soluong()
		nst = 0
		nxd = 0
		For i = 1 To MFCTable1.RowCount
			' And, unlike AndAlso, evaluates all four comparisons; a cell holding Nothing or an
			' empty string fails its test.
			If MFCTable1.Rows(i - 1).Cells(0).Value <> Nothing And MFCTable1.Rows(i - 1).Cells(1).Value <> Nothing And MFCTable1.Rows(i - 1).Cells(2).Value <> Nothing And MFCTable1.Rows(i - 1).Cells(3).Value <> Nothing Then
				nst = nst + 1
			Else
				Exit For
			End If
		Next 
		For i = 1 To MFCTable2.RowCount
			If MFCTable2.Rows(i - 1).Cells(0).Value <> Nothing And MFCTable2.Rows(i - 1).Cells(1).Value <> Nothing And MFCTable2.Rows(i - 1).Cells(2).Value <> Nothing And MFCTable2.Rows(i - 1).Cells(3).Value <> Nothing Then
				nxd = nxd + 1
			Else
				Exit For
			End If
		Next 
	End Sub
	''' <summary>
	''' Writes a fixed-width text report with the same parameters as the Word report and a table of
	''' transformed points, using file number 2. Under On Error Resume Next any failing statement,
	''' including the open, is skipped without a message.
	''' </summary>
	Private Sub GhiKetQuaRaTepText()
		On Error Resume Next
		Dim kt As String
		Dim yt As String
		Dim zt As String
		Dim dphuy As String
		Dim dthang As String
		kt = ""
		yt = ""
		zt = ""
        dphuy = ""
		dthang = ""
        ' A bare file name, so the report goes to the current working directory and replaces any
        ' earlier one there.
        FileOpen(2, "KQCDXYZ.KQ", OpenMode.Output)
        PrintLine(2, "             KÕt Qu¶ ChuyÓn §æi HÖ To¹ §é Vu«ng Gãc ")
        ' Centres the description around column 33: a 20-character title gets 33 − 10 = 23 leading
        ' spaces. A title longer than 67 characters makes the count negative, Space raises, and
        ' the line is skipped.
        PrintLine(2, Space(33 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     |  ChØ  Tiªu  Kü  ThuËt  |")
        PrintLine(2, "                     *------------------------*", vbCrLf)
        PrintLine(2, "                     1.Sè  ®iÓm  song  trïng             : " & nst)
        PrintLine(2, "                     2.Sè  ®iÓm  tÝnh  chuyÓn            : " & nxd)
        PrintLine(2, "                     3.dXo cña hÖ 2 so víi hÖ 1          : " & VB6.Format(X(0) - x0, "0.0000"))
        PrintLine(2, "                     4.dYo cña hÖ 2 so víi hÖ 1          : " & VB6.Format(X(1) - y0, "0.0000"))
        PrintLine(2, "                     5.dZo cña hÖ 2 so víi hÖ 1          : " & VB6.Format(X(2) - z0, "0.0000"))
        PrintLine(2, "                     6.Gãc xoay ex cña hÖ 2 so víi hÖ 1  : " & VB6.Format(X(3), "0.0000000"))
        PrintLine(2, "                     7.Gãc xoay ey cña hÖ 2 so víi hÖ 1  : " & VB6.Format(X(4), "0.0000000"))
        PrintLine(2, "                     8.Gãc xoay ez cña hÖ 2 so víi hÖ 1  : " & VB6.Format(X(5), "0.0000000"))
        ' The scale factor is printed as 1 + dm, so dm = 0.000012 prints as 1.000012.
        PrintLine(2, "                     9.TØ lÖ dµi dm cña hÖ 2 so víi hÖ 1 : " & VB6.Format(1 + X(6), "0.000000"))
        PrintLine(2, "                    *=========ooOOoo=========*", vbCrLf)

        ProgressBar1.Value = 70
        PrintLine(2, "                       To¹  §é  §iÓm  TÝnh ChuyÓn ")
        PrintLine(2, "                          --------*****------- ")
        PrintLine(2, "    #========================================================#")
        PrintLine(2, "    |  S  |  Tªn   |   To¹   §é   Sau   Khi   TÝnh   ChuyÓn  |")
        PrintLine(2, "    |  T  |        |-------------o-------------|-------------|")
        PrintLine(2, "    |  T  |  §iÓm  |     X(m)    |     Y(m)    |     Z(m)    |")
        PrintLine(2, "    |=====|========|=============|=============|=============|")
		For i = 0 To nxd - 1
			' Applies the full transformation: the shift, plus (1 + dm) times the small-angle
			' rotation of the system 2 point. The condition equations use its linear form, so for
			' a common point the result differs from system 1 by its residual and by second-order
			' products of dm and the angles.
			XX = X(0) + (X(6) + 1) * (diem2(i).X + X(5) * diem2(i).Y - X(4) * diem2(i).Z)
			YY = X(1) + (X(6) + 1) * (-X(5) * diem2(i).X + diem2(i).Y + X(3) * diem2(i).Z)
			ZZ = X(2) + (X(6) + 1) * (X(4) * diem2(i).X - X(3) * diem2(i).Y + diem2(i).Z)
			' Pads each value to the 13-character column. For 1234.5, Str(1234) is " 1234", giving
			' 9 − 5 = 4 spaces and then "1234.5000", 13 characters in all. For −1234.5, "-1234"
			' gives 8 − 5 = 3 spaces and then "-1234.5000". A value of exactly zero keeps the
			' padding of the previous row.
			If XX + x0 > 0 Then kt = Space(9 - Len(Str(Fix(diem2(i).X + x0))))
			If XX + x0 < 0 Then kt = Space(8 - Len(Str(Fix(diem2(i).X + x0))))
			If YY + y0 > 0 Then yt = Space(9 - Len(Str(Fix(diem2(i).Y + y0))))
			If YY + y0 < 0 Then yt = Space(8 - Len(Str(Fix(diem2(i).Y + y0))))
			If ZZ + z0 > 0 Then zt = Space(9 - Len(Str(Fix(diem2(i).Z + z0))))
			If ZZ + z0 < 0 Then zt = Space(8 - Len(Str(Fix(diem2(i).Z + z0))))
            ' Rows 0 to nst − 1 are the common points; with nst = 3 a divider is written before
            ' the fourth row, where the points to transform begin.
            If i = nst Then PrintLine(2, "    |-----|--------|-------------|-------------|-------------|")
            ' A name longer than 8 characters is written in full without padding.
            PrintLine(2, "    | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem2(i).Ten & Space(Math.Max(0, 8 - Len(diem2(i).Ten))) & "|" & kt & VB6.Format(XX + x0, "#0.0000") & "|" & yt & VB6.Format(YY + y0, "#0.0000") & "|" & zt & VB6.Format(ZZ + z0, "#0.0000") & "|")
        Next
        PrintLine(2, "    *========================================================*" & vbCrLf)
        ' Str puts a leading space before positive numbers. Day 5 gives " 5", of length 2, so a
        ' "0" is added to print 05; day 15 gives " 15", of length 3, so nothing is added. The
        ' month uses the same test.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then dphuy = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then dphuy = ""
        If Len(Str(Month(Today))) = 2 Then dthang = "0"
        If Len(Str(Month(Today))) = 3 Then dthang = ""
        PrintLine(2, "                               Ngµy " & dphuy & DateAndTime.Day(Today) & " Th¸ng " & dthang & Month(Today) & " N¨m " & Year(Today), vbCrLf)
        ' Only the major and minor parts of the application version are printed.
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
        Beep()
	End Sub
	
	''' <summary>
	''' Writes the report as RTF text to KQCDXYZ.doc using file number 5: a title, the parameters, a
	''' table of the common points in both systems, and a table of the points to transform before
	''' and after. Only a failed open is reported; every later failing statement is skipped under On
	''' Error Resume Next.
	''' </summary>
	Private Sub GhiKetQuaRaTepWord()
		On Error Resume Next
		Dim kt As String
		Dim yt As String
		Dim zt As String
        Dim dphuy As String
		Dim dthang As String
		kt = ""
		yt = ""
		zt = ""
        dphuy = ""
		dthang = ""
        ' The Documents\CalviMex folder must already exist, since FileOpen does not create it. If
        ' the open fails, the error is shown and Coloi stops Command1_Click, which rebuilds the
        ' same path to load and open it.
        Err.Clear()
        FileOpen(5, System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\" & "KQCDXYZ.doc", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        ' Opens the document group that the final "\par}}" closes. It sets Times New Roman as f0,
        ' a landscape page of 16840 by 11907 twips with its margins, and a footer with the centred
        ' page number.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw16840\paperh11907\margl1418\margr1021\margt1134\margb1134\lndscpsxn {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        ' Lines holding Vietnamese text pass through UnicodeToRTF; lines made only of ASCII
        ' control words are written as they stand.
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28      KẾT QUẢ CHUYỂN ĐỔI TỌA ĐỘ VUÔNG GÓC KHÔNG GIAN"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txtMota.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Các chỉ tiêu kỹ thuật"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm song trùng  : " & CInt(nst)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm tính chuyển : " & CInt(nxd)))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Độ lệch dXo của hệ 2 so với hệ 1  : " & VB6.Format(X(0) - x0, "0.0000") & "(m)"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Độ lệch dYo của hệ 2 so với hệ 1  : " & VB6.Format(X(1) - y0, "0.0000") & "(m)"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Độ lệch dZo của hệ 2 so với hệ 1  : " & VB6.Format(X(2) - z0, "0.0000") & "(m)"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Góc xoay ex của hệ 2 so với hệ 1  : " & VB6.Format(X(3), "0.0000000") & "{\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Góc xoay ey của hệ 2 so với hệ 1  : " & VB6.Format(X(4), "0.0000000") & "{\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Góc xoay ez của hệ 2 so với hệ 1  : " & VB6.Format(X(5), "0.0000000") & "{\f113\insrsid3436506 }{\f113\super\insrsid3436506 o}"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Tỷ lệ dài dm của hệ 2 so với hệ 1 : " & VB6.Format(1 + X(6), "0.000000")))

        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng toạ độ điểm song trùng"))
        PrintLine(5, "\par")
        ' Each \cellx gives a cell's right edge in twips. This first header row has four cells:
        ' number to 800, name to 2300, and one 6000-twip cell per coordinate system, which the
        ' next row divides into three 2000-twip columns.
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ hệ 1 \cell \qc\intbl Toạ độ hệ 2 \cell \intbl\row }"))
        ' The second header row has eight cells: the two narrow ones, then six 2000-twip columns
        ' ending at 14300 to match the first row.
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl Z (m) \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl Z (m) \cell \intbl\row }"))
        ' The last row definition, with top and bottom borders; the data rows that follow write no
        ' \trowd of their own and rely on it.
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx14300")
        ' The first data row only opens its cells, and every later one first ends the previous row
        ' with \row. The "\intbl\row" after the loop ends the last row; with nst = 0 only that
        ' closing line is written.
        For i = 0 To nst - 1
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & UnicodeToRTF(diem1(i).Ten) & " \cell \qc\intbl " & VB6.Format(diem1(i).X, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem1(i).Y, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem1(i).Z, "#0.000"))
            ' System 2 coordinates are printed with x0, y0 and z0 added, at three decimals like
            ' the system 1 columns.
            Print(5, " \cell \qc\intbl " & VB6.Format(diem2(i).X + x0, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem2(i).Y + y0, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem2(i).Z + z0, "#0.000") & " \cell }")
        Next
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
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
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx12300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx14300")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl Z (m) \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl Z (m) \cell \intbl\row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx12300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx14300")
        For i = 0 To nxd - 1
            ' Same transformation as in GhiKetQuaRaTepText, computed for each row before its cells
            ' are written.
            XX = X(0) + (X(6) + 1) * (diem2(i).X + X(5) * diem2(i).Y - X(4) * diem2(i).Z)
            YY = X(1) + (X(6) + 1) * (-X(5) * diem2(i).X + diem2(i).Y + X(3) * diem2(i).Z)
            ZZ = X(2) + (X(6) + 1) * (X(4) * diem2(i).X - X(3) * diem2(i).Y + diem2(i).Z)
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & UnicodeToRTF(diem2(i).Ten) & " \cell \qc\intbl " & VB6.Format(diem2(i).X + x0, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem2(i).Y + y0, "#0.000") & " \cell \qc\intbl " & VB6.Format(diem2(i).Z + z0, "#0.000"))
            Print(5, " \cell \qc\intbl " & VB6.Format(XX, "#0.000") & " \cell \qc\intbl " & VB6.Format(YY, "#0.000") & " \cell \qc\intbl " & VB6.Format(ZZ, "#0.000") & " \cell }")
        Next
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, "\par          ---------------------------------------------------------")

        ' Same zero padding of day and month as in the text report.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then dphuy = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then dphuy = ""
        If Len(Str(Month(Today))) = 2 Then dthang = "0"
        If Len(Str(Month(Today))) = 3 Then dthang = ""
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & dphuy & DateAndTime.Day(Today) & " tháng " & dthang & Month(Today) & " năm " & Year(Today)))
        PrintLine(5, UnicodeToRTF("\par            Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par          ----------------------ooo0ooo -------------------------")
        ' Closes the paragraph group and the document group opened by the first line written.
        PrintLine(5, "\par}}")
        FileClose(5)
    End Sub

	''' <summary>
	''' Runs the whole job in order: count rows, size and fill the arrays, build the condition rows,
	''' form and invert the normal matrix, solve X, and compute the residuals and mo. It then writes
	''' the report and shows it. Each step reads fields the previous one set, so the order cannot
	''' change.
	''' </summary>
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' A cell that cannot convert to Double, or a common point missing from table 2, stops the
		' job with a message once the condition rows are set; any other failing statement is skipped.
		On Error Resume Next
		ProgressBar1.Visible = True
		ProgressBar1.Value = 0
		Coloi = False
		Tenluoi = txtMota.Text
		Call Soluong()
		' a is sized from nxd but filled from nst points, so table 2 must hold at least as many
		' complete rows as table 1. Under On Error Resume Next an out-of-range index skips the
		' statement, and the check after the condition rows stops the job.
		ReDim a(3 * nxd, 8)
		ReDim n(8, 8)
		ReDim V(3 * nxd)
		ReDim diem1(nst)
		ReDim diem2(nxd)
		' Clears earlier errors, so the check after the condition rows reacts only to reading the
		' cells and building those rows.
		Err.Clear()
		'C«ng viÖc lËp b¶ng to¹ ®é:
		For i = 0 To nst - 1
			' Assigning a cell to a Double field converts it implicitly. Text that is not a number
			' raises, the assignment is skipped, and Err keeps the error for that check.
			diem1(i).Ten = MFCTable1.Rows(i).Cells(0).Value.ToString
			diem1(i).X = MFCTable1.Rows(i).Cells(1).Value
			diem1(i).Y = MFCTable1.Rows(i).Cells(2).Value
            diem1(i).Z = MFCTable1.Rows(i).Cells(3).Value
        Next
		For i = 0 To nxd - 1
			diem2(i).Ten = MFCTable2.Rows(i).Cells(0).Value.ToString
			diem2(i).X = MFCTable2.Rows(i).Cells(1).Value
			diem2(i).Y = MFCTable2.Rows(i).Cells(2).Value
            diem2(i).Z = MFCTable2.Rows(i).Cells(3).Value
        Next
		'ThiÕt lËp ma trËn ®iÒu kiÖn A :
		ProgressBar1.Value = 10

        ProgressBar1.Value = 15
        'ThiÕt lËp cho ®iÓm song ®¼ng
		For i = 0 To nst - 1
			' Columns 0 to 6 hold the coefficients of dX, dY, dZ, ex, ey, ez and dm. Column 7
			' holds the constant term, point 2 minus point 1, so the parameters take system 2
			' into system 1 as the report applies them to table 2.
			a(3 * i, 0) = 1
			a(3 * i, 1) = 0
			a(3 * i, 2) = 0
            a(3 * i, 3) = 0
            ' For a common point with system 2 coordinates (1000, 2000, 300), the X row reads 1,
            ' 0, 0, 0, −300, 2000, 1000 and then X2 − X1. Here ey enters with −Z2, ez with Y2 and
            ' dm with X2. These are small-angle rotation terms multiplying coordinates directly,
            ' so the angles are in radians.
            a(3 * i, 4) = -diem2(i).Z
            a(3 * i, 5) = diem2(i).Y
            a(3 * i, 6) = diem2(i).X
            a(3 * i, 7) = diem2(i).X - diem1(i).X
            a(3 * i + 1, 0) = 0
			a(3 * i + 1, 1) = 1
			a(3 * i + 1, 2) = 0
            a(3 * i + 1, 3) = diem2(i).Z
            a(3 * i + 1, 4) = 0
            a(3 * i + 1, 5) = -diem2(i).X
            a(3 * i + 1, 6) = diem2(i).Y
            a(3 * i + 1, 7) = diem2(i).Y - diem1(i).Y
            a(3 * i + 2, 0) = 0
			a(3 * i + 2, 1) = 0
			a(3 * i + 2, 2) = 1
            a(3 * i + 2, 3) = -diem2(i).Y
            a(3 * i + 2, 4) = diem2(i).X
            a(3 * i + 2, 5) = 0
            a(3 * i + 2, 6) = diem2(i).Z
            a(3 * i + 2, 7) = diem2(i).Z - diem1(i).Z
        Next
        ' This is the only check; later trouble such as a zero pivot produces Infinity or NaN in
        ' Double arithmetic rather than an error.
        If Err.Number <> 0 Then MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi") : ProgressBar1.Visible = False : Exit Sub
		ProgressBar1.Value = 30
		'TÝnh ma trËn trung gian NA'*A
		For i = 0 To 6
			For j = 0 To 7
				n(i, j) = 0
				For k = 0 To 3 * nst - 1
					n(i, j) = n(i, j) + a(k, i) * a(k, j)
				Next 
			Next 
		Next 
		ProgressBar1.Value = 40
		'Ng­îc ma trËn nµy theo ph­¬ng ph¸p nghÞch ®¶o Gauss
		For i = 0 To 6
			For j = 0 To 6
				If j <> i Then n(i, j) = n(i, j) / n(i, i)
			Next 
			n(i, i) = 1 / n(i, i)
			For k = 0 To 6
				If k <> i Then
					For j = 0 To 6
						If j <> i Then
							n(k, j) = n(k, j) - n(k, i) * n(i, j)
						End If
					Next 
					n(k, i) = - n(k, i) * n(i, i)
				End If
			Next 
		Next 
		ProgressBar1.Value = 50
		'TÝnh X
		For i = 0 To 6
			X(i) = 0
			For j = 0 To 6
				X(i) = X(i) - n(i, j) * n(j, 7)
			Next 
		Next 
		'TÝnh V:
		For i = 0 To 3 * nst - 1
			V(i) = a(i, 7)
			For j = 0 To 6
				V(i) = V(i) + a(i, j) * X(j)
			Next 
		Next 
		'TÝnh mo:
		mo = 0
		For i = 0 To 3 * nst - 1
			mo = mo + V(i) * V(i)
		Next 
		' Divides by the redundancy 3·nst − 7, so four common points give 12 − 7 = 5. For nst = 2
		' the divisor would be −1, so mo stays the plain sum of squares.
		If nst <> 2 Then mo = Math.Sqrt(mo / (3 * nst - 7))
		ProgressBar1.Value = 60

        ' The writer reads X, nst, nxd, diem1, diem2 and the offsets left by the steps above, so
        ' it must run after them.
        GhiKetQuaRaTepWord()
        If Coloi Then ProgressBar1.Visible = False : Exit Sub
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        ' The same path the writer used, loaded back as RTF into frmDocument's text box.
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\" & "KQCDXYZ.doc"
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        ' Minimizing triggers the Resize handler, which maximizes frmDocument over this form.
        Me.WindowState = FormWindowState.Minimized
        Select Case MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo")
            Case MsgBoxResult.Yes
                ' Starting the document path opens it in whatever program Windows associates with
                ' .doc files.
                Process.Start(System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\" & "KQCDXYZ.doc")
        End Select
	End Sub
	
	''' <summary>
	''' Disposing closes the form; the Disposed handler then maximizes frmDocument.
	''' </summary>
	Public Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
		Call Me.Dispose()
    End Sub
	
    ''' <summary>
    ''' Loads a file in the format mnughisolieuratep_Click writes: the description line, a line with
    ''' the two counts, then one line per point, table 1 rows first. Any read error jumps to
    ''' Err_CloseFile.
    ''' </summary>
    Public Sub mnudocsolieututep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnudocsolieututep.Click
		On Error GoTo Err_CloseFile
		With DlgCommonDialogOpen
			.Title = "Mở tệp số liệu chuyển đổi hệ toạ độ vuông góc không gian"
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
            ' The description is its whole first line, as mnughisolieuratep_Click writes it, commas included.
            Tenluoi = LineInput(1)
			txtMota.Text = Tenluoi
			' Input reads the next number up to a space, comma or line end, so the two counts on
			' the second line are taken one after the other.
			Input(1, nst)
			Input(1, nxd)
			' Each table gets one more row than its count; a count of 0 leaves that table's row
			' count as it was.
			If nst > 0 Then MFCTable1.RowCount = nst + 1
			If nxd > 0 Then MFCTable2.RowCount = nxd + 1
			For i = 1 To nst
                dong = LineInput(1)
                ' Tabs and commas become spaces, so tab-, comma- and space-separated lines reach
                ' TachXau in one form. The four fields are then read from MangXau(0) to
                ' MangXau(3).
                Do Until (InStr(dong, Chr(9)) = 0)
                    dong = Replace(dong, Chr(9), " ")
                Loop
                Do Until (InStr(dong, Chr(44)) = 0)
                    dong = Replace(dong, Chr(44), " ")
                Loop
                Call TachXau(dong)
                ' Row headers show the 1-based point number.
                MFCTable1.Rows(i - 1).HeaderCell.Value = CStr(i)
                MFCTable1.Rows(i - 1).Cells(0).Value = MangXau(0)
				MFCTable1.Rows(i - 1).Cells(1).Value = MangXau(1)
                MFCTable1.Rows(i - 1).Cells(2).Value = MangXau(2)
                MFCTable1.Rows(i - 1).Cells(3).Value = MangXau(3)
			Next
            For i = 1 To nxd
                dong = LineInput(1)
                Do Until (InStr(dong, Chr(9)) = 0)
                    dong = Replace(dong, Chr(9), " ")
                Loop
                Do Until (InStr(dong, Chr(44)) = 0)
                    dong = Replace(dong, Chr(44), " ")
                Loop
                Call TachXau(dong)
                MFCTable2.Rows(i - 1).HeaderCell.Value = CStr(i)
                MFCTable2.Rows(i - 1).Cells(0).Value = MangXau(0)
                MFCTable2.Rows(i - 1).Cells(1).Value = MangXau(1)
                MFCTable2.Rows(i - 1).Cells(2).Value = MangXau(2)
                MFCTable2.Rows(i - 1).Cells(3).Value = MangXau(3)
            Next
            FileClose(1)
        End If
        Exit Sub
' Rows filled before the error stay in the tables.
Err_CloseFile:
        FileClose(1)
        MsgBox("Tệp số liệu nhập không đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub
	
    ''' <summary>
    ''' Writes the two tables in the format mnudocsolieututep_Click reads. Soluong runs first, so
    ''' the counts on the second line match the rows written, and any rows after the first
    ''' incomplete one are dropped.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error GoTo Err_Save
        Dim MTLD2 As String
        Dim Mcd As String
        Dim MToadocV As String
		Mcd = ""
		MToadocV = ""
		MTLD2 = ""
		With DlgCommonDialogSave
			.Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        MTLD2 = txtMota.Text
        'KiÓm tra số liệu từ hai bảng
		Call Soluong()
        PrintLine(1, MTLD2)
        PrintLine(1, nst & " " & nxd)
        For i = 1 To nst
            ' Several values in one PrintLine call go on one line, separated by spaces up to the
            ' next print zone; the loader splits this back into four fields.
            PrintLine(1, MFCTable1.Rows(i - 1).Cells(0).Value, MFCTable1.Rows(i - 1).Cells(1).Value, MFCTable1.Rows(i - 1).Cells(2).Value, MFCTable1.Rows(i - 1).Cells(3).Value)
        Next
        For i = 1 To nxd
            PrintLine(1, MFCTable2.Rows(i - 1).Cells(0).Value, MFCTable2.Rows(i - 1).Cells(1).Value, MFCTable2.Rows(i - 1).Cells(2).Value, MFCTable2.Rows(i - 1).Cells(3).Value)
        Next
        FileClose(1)
        Exit Sub
' Either the open or a write failed; the file is closed and the message shown.
Err_Save:
        FileClose(1)
        MsgBox("Không ghi được tệp số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    ''' <summary>
    ''' Opens help.chm from the program's own folder in the Windows HTML Help viewer, hh.exe.
    ''' </summary>
    Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim sFile As String
        sFile = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", sFile)
    End Sub

    ''' <summary>
    ''' Clears the description and both tables; the counts, points and parameters held in the fields
    ''' stay until the next calculation.
    ''' </summary>
    Public Sub mnutaoluoimoi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        txtMota.Text = ""
        MFCTable1.Clear()
        MFCTable2.Clear()
    End Sub

    ''' <summary>
    ''' Same as Command2: disposing the form runs the Disposed handler.
    ''' </summary>
    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Call Me.Dispose()
    End Sub
End Class
