' Writes the adjustment results, held in the form's shared arrays and counters, to KQBSDCTD.doc in
' a CalviMex folder under the user's Documents folder, using legacy file number 3. The one method
' streams the RTF text from top to bottom. It writes a header and the counts, then three bordered
' tables: points from index nxd onward, every point with its error, and every observation with its
' correction and adjusted value. It closes with a summary of mo and the largest errors, the date
' and signature lines. diem, X, R, ir, trido, V, P, mo, maxH, imaxH, maxhij and imaxhij must
' already hold computed results, and Coloi is set to True when writing fails.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmBsdctd
	Inherits System.Windows.Forms.Form
	Private Sub VietKetQuaRaTepWord()
' Any runtime error jumps to the handler at the end, which closes the file and shows the error
' message.
On Error GoTo LoiGhiTep
        Dim s1, s2, s3 As String
		s1 = "" : s2 = "" : s3 = ""
		' The content is RTF despite the .doc name, and Word opens it as RTF. The CalviMex folder
		' under Documents must already exist. File number 3 must not be open elsewhere when this
		' runs.
		FileOpen(3, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSDCTD.doc", OpenMode.Output)
' Paper size 11907 by 16840 twips is A4 portrait. The footer holds a centred PAGE field, so Word
' numbers every page. Fonts f0 and f1 are declared here, with f0 used for section titles and f1
' for body text.
PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \pard\qc {\field{\fldinst PAGE}}")
		PrintLine(3, "\par }{\f0\fs28 thµnh qu¶ tÝnh to¸n b×nh sai l­íi thñy chuÈn")
		Print(3, "\par")
		PrintLine(3, "\par }{\b\i\f1\fs28 Tªn c«ng tr×nh:" & txttenluoi.Text)
		Print(3, "\par")
		Print(3, "\par }{\b\f1\fs28 I. }{\b\f1\fs28 C¸c chØ tiªu cña l­íi")
		Print(3, "\par")
		PrintLine(3, "\par }{\f1\fs28   + Tæng sè ®iÓm     : " & nd)
		PrintLine(3, "\par   + Sè ®iÓm ®Þnh vÞ  : " & ng)
		PrintLine(3, "\par   + Sè ®iÓm míi lËp : " & nxd)
		PrintLine(3, "\par   + Sè l­îng trÞ ®o   : " & ndo)
		Print(3, "\par")
		Print(3, "\par }{\b\f0\fs28 II. }{\b\f1\fs28 §é cao ®iÓm ®Þnh vÞ")
		Print(3, "\par}")
		' Each table row needs its own \trowd definition; the \cellx values are the right edges of
		' the cells in twips, so 900, 3150, 4800 and 7000 give four columns.
		Print(3, "\par \trowd\trgaph108\trleft ")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
		Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \ Tªn ®iÓm \cell \ H (m) \cell \ Ghi chó \cell \row ")
		' The row definition is repeated for the data rows. Without it Word would lay them out
		' with the previous row's settings, which breaks the table's structure.
		Print(3, "\trowd \trgaph108\trleft ")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
		' Each row's closing \row is written at the start of the next row, and the last one after
		' the loop. For example, nxd = 3 and nd = 5 lists points 3 and 4, numbered 1 and 2.
		For i = nxd To nd - 1
			If i = nxd Then
				Print(3, "\pard \qc\intbl ")
			Else
				Print(3, "\pard \intbl \row \pard \qc\intbl ")
			End If
			Print(3, VB6.Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).Ten & "\cell \pard\qr\intbl ")
			' Only these three exact cboDCX texts write the height and remark cells, each with
			' three, four or five decimals.
			If cboDCX.Text = "0.000 m" Then
				' X(i) is divided by 1000 and subtracted from H. For example, H = 12.3456 and X =
				' 5.6 give 12.3400 with the "0.0000 m" choice.
				Print(3, VB6.Format(diem(i).H - X(i) / 1000.0#, "###0.000") & " \cell \pard\qc\intbl    \cell ")
			End If
			If cboDCX.Text = "0.0000 m" Then Print(3, VB6.Format(diem(i).H - X(i) / 1000.0#, "###0.0000") & " \cell \pard\qc\intbl    \cell ")
			If cboDCX.Text = "0.00000 m" Then Print(3, VB6.Format(diem(i).H - X(i) / 1000.0#, "###0.00000") & " \cell \pard\qc\intbl    \cell ")
		Next i
		Print(3, "\pard \intbl\row\pard ")
		PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f1\fs28 §é cao ®iÓm sau b×nh sai") : PrintLine(3, "\par ")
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

		' This table lists every point from index 0, with the same row-closing pattern as the
		' table above.
		For i = 0 To nd - 1
			If i = 0 Then
				Print(3, "\pard \qc\intbl ")
			Else
				Print(3, "\pard \intbl \row\pard\qc\intbl ")
			End If
			Print(3, VB6.Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).Ten & "\cell \pard \qc\intbl ")
			If cboDCX.Text = "0.000 m" Then
				Print(3, VB6.Format(diem(i).H, "###0.000") & "\cell \pard \qc\intbl ")
                ' The error is mo times the square root of R at index i + ir(i), and it is shown
                ' with three fewer decimals than the heights. For example, mo = 2.5 and R = 0.64
                ' give 2.5 × 0.8 = 2, printed "2.0" with the "0.0000 m" choice.
                PrintLine(3, VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0") & " \cell ")
			End If
			If cboDCX.Text = "0.0000 m" Then
				Print(3, VB6.Format(diem(i).H, "###0.0000") & "\cell \pard \qc\intbl ")
                PrintLine(3, VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0.0") & " \cell ")
			End If
			If cboDCX.Text = "0.00000 m" Then
				Print(3, VB6.Format(diem(i).H, "###0.00000") & "\cell \pard \qc\intbl ")
                PrintLine(3, VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & " \cell ")
			End If
		Next i
		Print(3, "\pard \intbl \row \pard ")
		PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f1\fs28 TrÞ ®o vµ c¸c ®¹i l­îng b×nh sai") : PrintLine(3, "\par ")
		' Seven columns with right edges from 900 to 8900 twips hold the observation table.
		PrintLine(3, "\par }\trowd\trgaph108\trleft") : Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
		Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8000")
		PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
		PrintLine(3, "\pard\qc\intbl {\f1\fs28 S \cell \pard\qc\intbl §iÓm sau \cell \pard\qc\intbl §iÓm tr­íc \cell ")
		PrintLine(3, "\pard\qc\intbl TrÞ ®o \cell \pard\qc\intbl S.H.C \cell ")
		PrintLine(3, "\pard\qc\intbl TrÞ B.Sai \cell \pard\qc\intbl SSTP \cell \pard\intbl \row }")
		PrintLine(3, "\trowd\trgaph108\trleft")
		' This second header row draws only left and right borders, so the unit labels sit under
		' the titles as one block.
		Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5600")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6600")
		Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8000")
		PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
		PrintLine(3, "\qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell ")
		' When optmet is checked, the observed and adjusted values are in metres; otherwise every
		' column is in millimetres. V and the error column are in millimetres either way.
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
		Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5600")
		Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx6600")
		Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8000")
		PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8900")
		' One row is written per observation, from 0 to ndo - 1, closed the same way as the tables
		' above.
		For i = 0 To ndo - 1
			If i = 0 Then
				Print(3, "\pard \qc\intbl ")
			Else
				Print(3, "\pard \intbl \row \pard \qc\intbl ")
			End If
			Print(3, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl ")
			If cboDCX.Text = "0.000 m" Then
				If optmet.Checked = True Then
					Print(3, VB6.Format(trido(i).hi, "##0.000") & " \cell \pard \qr\intbl ")
					' In metres, the adjusted value is hi + V/1000. For example, hi = 1.2345 and V
					' = 3.2 give 1.2377 with four decimals.
					PrintLine(3, VB6.Format(V(i), "##0") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi + V(i) / 1000.0#, "#0.000") & "\cell \pard\qr\intbl " & VB6.Format(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
				Else
					' In millimetres, hi is scaled by 1000 and V is added directly. The same
					' example gives 1234.5 and 1237.7.
					Print(3, VB6.Format(trido(i).hi * 1000.0#, "##0") & " \cell \pard \qr\intbl ")
					' The last cell is mo times the square root of P(i), with the same decimals as
					' V.
					PrintLine(3, VB6.Format(V(i), "##0") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi * 1000.0# + V(i), "#0") & "\cell \pard\qr\intbl " & VB6.Format(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
				End If
			End If
			If cboDCX.Text = "0.0000 m" Then
				If optmet.Checked = True Then
					Print(3, VB6.Format(trido(i).hi, "##0.0000") & " \cell \pard \qr\intbl ")
					PrintLine(3, VB6.Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi + V(i) / 1000.0#, "#0.0000") & "\cell \pard\qr\intbl " & VB6.Format(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
				Else
					Print(3, VB6.Format(trido(i).hi * 1000.0#, "##0.0") & " \cell \pard \qr\intbl ")
					PrintLine(3, VB6.Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi * 1000.0# + V(i), "#0.0") & "\cell \pard\qr\intbl " & VB6.Format(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
				End If
			End If
			If cboDCX.Text = "0.00000 m" Then
				If optmet.Checked = True Then
					Print(3, VB6.Format(trido(i).hi, "##0.00000") & " \cell \pard \qr\intbl ")
					PrintLine(3, VB6.Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi + V(i) / 1000.0#, "#0.00000") & "\cell \pard\qr\intbl " & VB6.Format(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
				Else
					Print(3, VB6.Format(trido(i).hi * 1000.0#, "##0.00") & " \cell \pard \qr\intbl ")
					PrintLine(3, VB6.Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & VB6.Format(trido(i).hi * 1000.0# + V(i), "#0.00") & "\cell \pard\qr\intbl " & VB6.Format(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
				End If
			End If
		Next i
		PrintLine(3, "\pard \intbl\row\pard ")
		PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f1\fs28 KÕt qu¶ ®¸nh gi¸ ®é chÝnh x¸c ") : PrintLine(3, "\par }")
		' Each of the two options writes a different unit suffix after mo. If neither is checked,
		' this line is left out.
		If optBStheotuyen.Checked = True Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Km")
		If optBStheotram.Checked = True Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Tr¹m")
		' The weakest point is diem(imaxH), and its error is mo × √maxH. Names are right-trimmed
		' so that padding spaces do not show in the text.
		PrintLine(3, "\par      - SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).Ten) & ") = " & VB6.Format(mo * System.Math.Sqrt(maxH), "0.00") & "(mm).")
		' The weakest observation is trido(imaxhij), shown by its two point names, with error mo ×
		' √maxhij.
		PrintLine(3, "\par      - SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & VB6.Format(mo * System.Math.Sqrt(maxhij), "0.00") & " (mm).")
		PrintLine(3, "\par       -----------------------------------------------------")
		' Day and month are padded to two digits, so 5 March is written as 05 and 03.
		PrintLine(3, "\par                               Ngµy " & Format(Today.Day, "00") & " Th¸ng " & Format(Today.Month, "00") & " N¨m " & CStr(Today.Year))
		PrintLine(3, "\par        Ng­êi  thùc  hiÖn   ®o :........................")
		PrintLine(3, "\par        Ng­êi tÝnh to¸n ghi sæ :........................")
		' Only the Major and Minor parts of the application's version are written.
		PrintLine(3, "\par        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
		PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
		' These two braces close the last open text group and the outer rtf group. Without them
		' Word may reject the file or lose the trailing text.
		PrintLine(3, "\par }}")
		' Closing flushes the text to disk and frees file number 3 for the next run.
		FileClose(3)
		Exit Sub
LoiGhiTep:
		' The file is closed here as well, so a failed run does not leave number 3 open for the
		' next call.
		FileClose(3)
		MsgBox(Err.Description, MsgBoxStyle.Exclamation)
		' Coloi tells the caller that the report was not written completely.
		Coloi = True
	End Sub
End Class
