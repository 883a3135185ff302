' Writes the English levelling-network adjustment report as RTF into KQBSDCPT.doc in the CalviMex
' folder under My Documents. It reads counts, point and observation arrays, residuals and accuracy
' values from fields the form already holds, and reads the form's option buttons and decimal
' combo. The text runs through five numbered sections in order: network counts, the control-point
' table, adjusted heights with RMS, the per-observation table, and the accuracy summary with date
' and signature lines. Each table is a \trowd definition whose \cellx values set each column's
' right edge in twips, then cells ended by \cell and rows by \row. Coloi reports to the caller
' whether the file could be opened.
Partial Friend Class frmBsTHQTL
	Inherits System.Windows.Forms.Form
	
	
	''' <summary>
	''' Every Print and PrintLine writes to file number 3, from the FileOpen below to the FileClose
	''' at the end. Because of the error mode, a failed write does not stop the method before that
	''' close.
	''' </summary>
	Private Sub VietKetQuaRaTepWordEN()
		Dim ngay, ThangSo As String
		Dim ThangChu As String
		' Any failing statement is skipped and writing goes on. Only a report file that cannot be
		' opened, such as one held open in Word, is shown and sets Coloi for the caller.
		On Error Resume Next
		' The day and month prefixes stay empty unless the value has one digit, where they become
		' "0" near the end.
		ngay = ""
		ThangSo = ""
		ThangChu = ""
		
		' Clearing here makes the check after FileOpen see only an error raised by the open
		' itself.
		Err.Clear()
		' OpenMode.Output creates the file or truncates it, so each run replaces the previous
		' report. The content is RTF despite the .doc name, and Word opens it as formatted text.
		FileOpen(3, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\" & "KQBSDCPT.doc", OpenMode.Output)
		If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation) : Coloi = True : Exit Sub
		' 11907 by 16840 twips is A4 paper. The footer holds a centred PAGE field, so every page
		' shows its number. The group opened by "{\rtf" stays open until the final "}}".
		PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " & "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \pard\qc {\field{\fldinst PAGE}}")
		PrintLine(3, "\par }{\b\f0\fs28 ELEVATION NETWORK ADJUSTMENT REPORT")
		Print(3, "\par")
		PrintLine(3, "\par }{\b\i\f0\fs28 Name of project:" & txttenluoi.Text)
		Print(3, "\par")
		Print(3, "\par }{\b\f0\fs28 I. }{\b\f0\fs28 Specifications network")
		Print(3, "\par")
		' A "{\f0\fs28" group opened for body text stays open until the "\par }" that starts the
		' next heading, so each heading closes the group before it.
		PrintLine(3, "\par }{\f0\fs28   + Total point in network		: " & nd)
		PrintLine(3, "\par   + Number of control points		: " & ng)
		PrintLine(3, "\par   + Number of new points		: " & nxd)
		PrintLine(3, "\par   + Number of levelling measurement	: " & ndo)
		' In route mode TongSN is a length shown with three decimals in km. Otherwise it is a
		' station count shown as a whole number.
		If optBStheotuyen.Checked = True Then
			PrintLine(3, "\par   + Total length measurements		: " & Format(TongSN, "0.000") & " km")
		Else
			PrintLine(3, "\par   + Total number of stations		: " & Format(TongSN, "0") & "stations")
		End If

		Print(3, "\par")

		Print(3, "\par }{\b\f0\fs28 II. Control point list")

		Print(3, "\par}")

		' Header row of the control-point table, with right edges at 900, 3150, 4800 and 7000
		' twips.
		Print(3, "\par \trowd\trgaph108\trleft ")

		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
		Print(3, "\pard \qc\intbl {\f0\fs28 Ord \cell \ Point name \cell \ Height (m) \cell \ Notes \cell \row ")

		' A second \trowd repeats the same four edges so the data rows below line up with the
		' header.
		Print(3, "\trowd \trgaph108\trleft ")

		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
		
		' Control points are stored after the new points, at indices nxd to nd-1, and their
		' ordinal restarts at 1. For example, nxd=3 and nd=5 prints rows 1 and 2 for diem(3) and
		' diem(4).
		For i = nxd To nd - 1
			' The first row has no earlier row to end. Each later row first emits \row to close
			' the previous one, and the \row after the loop closes the last.
			If i = nxd Then
				Print(3, "\pard \qc\intbl ")
			Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).ten & "\cell \pard\qr\intbl ")
            ' SelectedIndex 0, 1 or 2 gives 3, 4 or 5 decimal places for heights. The Notes cell
            ' is left blank.
            If cboDCX.SelectedIndex = 0 Then Print(3, Format(diem(i).H, "0.000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.SelectedIndex = 1 Then Print(3, Format(diem(i).H, "0.0000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.SelectedIndex = 2 Then Print(3, Format(diem(i).H, "0.00000") & " \cell \pard\qc\intbl    \cell ")
        Next
        Print(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f0\fs28 Adjusted height")
        PrintLine(3, "\par ")

        Print(3, "\par }\trowd \trgaph108\trleft ")

        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\pard \qc\intbl {\f0\fs28 Ord \cell \pard\qc\intbl Point name \cell\pard\qc\intbl Height(m) \cell\pard\qc\intbl RMS(mm) \cell \pard\intbl\row ")

        PrintLine(3, "\trowd \trgaph108\trleft ")

        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")

        ' New points, the ones whose heights were adjusted, occupy indices 0 to nxd-1.
        For i = 0 To nxd - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            Print(3, Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).ten & "\cell \pard \qc\intbl ")
            If cboDCX.SelectedIndex = 0 Then
                Print(3, Format(diem(i).H, "0.000") & "\cell \pard \qc\intbl ")
                ' The RMS in mm is mo times the square root of R at index i + ir(i). Its decimal
                ' places run 0, 1 and 2 alongside the 3, 4 and 5 used for heights. For example,
                ' mo=2 and an entry of 0.25 print 1.
                PrintLine(3, Format(mo * Math.Sqrt(R(i + ir(i))), "0") & " \cell ")
            End If
            If cboDCX.SelectedIndex = 1 Then
                Print(3, Format(diem(i).H, "0.0000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format(mo * Math.Sqrt(R(i + ir(i))), "0.0") & " \cell ")
            End If
            If cboDCX.SelectedIndex = 2 Then
                Print(3, Format(diem(i).H, "0.00000") & "\cell \pard \qc\intbl ")
                PrintLine(3, Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & " \cell ")
            End If
        Next
        Print(3, "\pard \intbl \row \pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f0\fs28 Observations, adjusted elements")
        PrintLine(3, "\par ")

        PrintLine(3, "\par }\trowd\trgaph108\trleft")

        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9800")
        If optBStheotuyen.Checked = True Then
            PrintLine(3, "\pard\qc\intbl {\f0\fs28 Obs \cell \pard\qc\intbl From Point \cell \pard\qc\intbl To Point \cell \pard\qc\intbl [S] \cell ")
        Else
            PrintLine(3, "\pard\qc\intbl {\f0\fs28 Obs \cell \pard\qc\intbl From Point \cell \pard\qc\intbl To Point \cell \pard\qc\intbl [n] \cell ")
        End If
        PrintLine(3, "\pard\qc\intbl Obs.H \cell \pard\qc\intbl Res \cell ")
        PrintLine(3, "\pard\qc\intbl Adj.H \cell \pard\qc\intbl RMS \cell \pard\intbl \row }")

		' This units row has only left and right borders, so it joins the header row above into
		' one block with no line between them.
		PrintLine(3, "\trowd\trgaph108\trleft")

		Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5100")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6500")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7500")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
		PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9800")
		If optBStheotuyen.Checked = True Then
            PrintLine(3, "\qc\intbl {\f0\fs28 ID \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (km) \cell  ")
        Else
            PrintLine(3, "\qc\intbl {\f0\fs28 ID \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (tr) \cell  ")
        End If
        ' In metre mode heights are in metres while residuals and RMS stay in millimetres.
        ' Otherwise every column is in millimetres.
        If optmet.Checked = True Then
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

		' Each observation gets one row: from-point ds, to-point dt, the length or station count
		' sn, then the heights.
		For i = 0 To ndo - 1
			If i = 0 Then
				Print(3, "\pard \qc\intbl ")
			Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl " & trido(i).sn & " \cell \pard\qr\intbl ")
            If optmet.Checked Then
                ' The combo's displayed text serves directly as the Format pattern for heights.
                Print(3, Format(trido(i).hi, cboDCX.Text) & " \cell \pard \qr\intbl ")
                ' V is in millimetres and hi in metres, so the adjusted height is hi + V/1000. For
                ' example, hi=1.2345 and V=2.0 give 1.2365. The observation RMS is mo times the
                ' square root of P(i).
                If cboDCX.SelectedIndex = 0 Then PrintLine(3, Format(V(i), "##0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
                If cboDCX.SelectedIndex = 1 Then PrintLine(3, Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
                If cboDCX.SelectedIndex = 2 Then PrintLine(3, Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
            Else
                ' In millimetre mode the observed height is scaled by 1000 and V is added
                ' unscaled. For example, 1234.5 + 2.0 gives 1236.5.
                Print(3, Format(trido(i).hi * 1000, cboDCX.Text) & " \cell \pard \qr\intbl ")
                PrintLine(3, Format(V(i), cboDCX.Text) & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), cboDCX.Text) & "\cell \pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), cboDCX.Text) & " \cell ")
            End If
        Next
        PrintLine(3, "\pard \intbl\row\pard ")
        PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f0\fs28 Estimated accuracy result ")
		PrintLine(3, "\par }")
		' Route mode labels mo per kilometre, and station mode labels it per station.
		If optBStheotuyen.Checked = True Then Print(3, "\par \f0\fs28      - Root mean square error (weighting scalar=1) mo = ± " & Format(mo, "##0.00") & " mm/Km")
		If optBStheotram.Checked = True Then Print(3, "\par \f0\fs28      - Root mean square error (weighting scalar=1) mo = ± " & Format(mo, "##0.00") & " mm/Tr¹m")

        ' imaxH selects the point named here and maxH is the value under the root. For example,
        ' mo=2 and maxH=0.25 give 1.00 mm.
        PrintLine(3, "\par      - Max RMSE of height point : mH(" & RTrim(diem(CInt(imaxH)).ten) & ") = " & Format(mo * Math.Sqrt(maxH), "0.00") & "(mm).")
        ' RTrim drops trailing blanks so the from and to names sit tight inside the parentheses.
        PrintLine(3, "\par      - Max RMSE of levelling measurement : m(" & RTrim(trido(CInt(imaxhij)).ds) & " -  " & RTrim(trido(CInt(imaxhij)).dt) & ") = " & Format(mo * Math.Sqrt(maxhij), "0.00") & " (mm).")
        PrintLine(3, "\par       -----------------------------------------------------")

		' In ngày, ky va ghi ten
		If Len(CStr(Today.Day)) = 1 Then ngay = "0"
		If Len(CStr(Today.Day)) = 2 Then ngay = ""
		If Len(CStr(Today.Month)) = 1 Then ThangSo = "0"
		If Len(CStr(Today.Month)) = 2 Then ThangSo = ""
		
		' The prefixes pad single digits. For example, the 7th of March prints as "Date 07 month
		' 03".
		PrintLine(3, "\par                               Date " & ngay & Today.Day & " month " & ThangSo & Month(Today) & " year " & Year(Today))
        PrintLine(3, "\par        Observing   staff :........................")
        PrintLine(3, "\par        Calcutating staff :........................")
        ' Only the Major and Minor parts of the application version are printed.
        PrintLine(3, "\par        The results were calculated by software CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' The two braces close the last open body group and the outer \rtf group.
        PrintLine(3, "\par }}")
        ' Closing file number 3 releases the file so Word can open it.
        FileClose(3)
    End Sub
End Class
