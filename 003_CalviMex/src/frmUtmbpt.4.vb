' Writes a fixed-width text report to KQUTMBPT.KQ in the CalviMex folder under My Documents. It
' draws on form-level counters and arrays (diem, goc, canh, r, ir, dohinh) that are filled before
' it runs. The report prints the sdg known points, then the goc and canh tables with min/max
' summaries, then each new point's position errors and error ellipse, then a row per dohinh pair
' from tuongho, then a summary of the worst values. Shared variables such as max, min, j, k, s and
' Po are reused from one section to the next, so each section resets the ones it needs. Option
' Strict Off lets Bu and Khoang hold padding text in one place and digit counts in another.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmUtmbpt
	Inherits System.Windows.Forms.Form
	'===========================================================
	Private Sub GhiKetQuaRaTep()
		' Errors are skipped, not raised. If the report cannot be opened (the CalviMex folder is
		' missing, or the report is still open in Word), the routine shows the error, sets Coloi
		' and stops without writing.
		On Error Resume Next
		' Bu, Khoang and Hoa first hold padding text and later hold lengths (as strings) that
		' Space(7 - Bu) converts back to numbers.
		Dim Bu As String = ""
		Dim Khoang, Hoa As String
		Khoang = ""
		Hoa = ""
		' OpenMode.Output truncates any earlier report, and channel 2 must stay free until the
		' FileClose at the end.
		FileOpen(2, System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\" + "KQUTMBPT.KQ", OpenMode.Output)
		If Err.Number <> 0 Then
			MsgBox(Err.Description, MsgBoxStyle.Critical)
			Coloi = True
			Exit Sub
		End If
		PrintLine(2, "                        KÕt Qu¶ ¦íc TÝnh L" & ChrW(173) & "íi MÆt B»ng ")
		' Centres Tenluoi around column 38. For example, a 10-character name gets 38 - 5 = 33
		' leading spaces.
		PrintLine(2, Space(38 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
		PrintLine(2, "                   ------------------oOo------------------")
		PrintLine(2, "                        ChØ Tiªu Kü ThuËt Cña L" & ChrW(173) & "íi")
		PrintLine(2, "                        --------------------------")
		' + binds tighter than &, so the two counts are summed before being joined to the label.
		PrintLine(2, "                        1 . Tæng sè ®iÓm    : " & sdm + sdg)
		PrintLine(2, "                        2 . Sè ®iÓm gèc     : " & sdg)
		PrintLine(2, "                        3 . Sè ®iÓm míi lËp : " & sdm)
		PrintLine(2, "                        4 . Sè l" & ChrW(173) & "îng gãc ®o : " & ngoc)
		PrintLine(2, "                        5 . Sè l" & ChrW(173) & "îng c¹nh ®o: " & ncanh)
		PrintLine(2, "                        6 . Sè ph" & ChrW(173) & "¬ng vÞ ®o : " & npvi & ", ma=" & ma & """")
		' Item numbering shifts: the side-error line is item 7 when there are no angles and item 8
		' when there are, as the next two blocks choose.
		If ngoc <> 0 Then PrintLine(2, "                        7 . Sai sè ®o gãc   : mb=" & mb & """")
		If ncanh <> 0 And ngoc = 0 Then
			PrintLine(2, "                        7 . Sai sè ®o c¹nh  : a=" & msa & ",b=" & msb)
			' The combo text is printed as the error model here, and it also picks the weight
			' formula in the side table below.
			PrintLine(2, "                          " & CboSSCanh.Text & vbCrLf)
		End If
		If ncanh <> 0 And ngoc <> 0 Then
			PrintLine(2, "                        8 . Sai sè ®o c¹nh  : a=" & msa & ",b=" & msb)
			PrintLine(2, "                          " & CboSSCanh.Text & vbCrLf)
		End If
		PrintLine(2, "                              To¹  §é  §iÓm  Gèc ")
		PrintLine(2, "                             --------*****------- ")
		PrintLine(2, "                #===============================================#")
		PrintLine(2, "                |  S  |   Tªn   |        To¹   §é   §iÓm        |")
		PrintLine(2, "                |  T  |         |---------------o---------------|")
		PrintLine(2, "                |  T  |   §iÓm  |      X(m)     |      Y(m)     |")
		PrintLine(2, "                |=====+=========+===============+===============|")
		' Known points sit after the sdm new points in diem. With sdm = 5 and sdg = 3, indices 5
		' to 7 are printed as rows 1 to 3.
		For i = sdm To sdm + sdg - 1
			' Str gives a leading space or minus, so its length is digits + 1 for either sign.
			' Negative values get one space less because the formatted number carries the minus.
			' For example, X = 1234.5 gives " 1234", length 5, so 6 spaces.
			If diem(i).X >= 0 Then
				Khoang = Space(11 - Len(Str(Fix(diem(i).X))))
			End If
			If diem(i).X < 0 Then
				Khoang = Space(10 - Len(Str(Fix(diem(i).X))))
			End If
			If diem(i).Y >= 0 Then
				Hoa = Space(11 - Len(Str(Fix(diem(i).Y))))
			End If
			If diem(i).Y < 0 Then
				Hoa = Space(10 - Len(Str(Fix(diem(i).Y))))
			End If
			' Math.Max stops names longer than 8 characters from making Space negative. Longer
			' names simply widen the row.
			PrintLine(2, "                | " & i - sdm + 1 & Space(5 - Len(Str(i - sdm + 1))) & "| " & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & Khoang & VB6.Format(diem(i).X, "#0.000#") & " |" & Hoa & VB6.Format(diem(i).Y, "#0.000#") & " |")
		Next i
		PrintLine(2, "                *===============================================*" & vbCrLf)
		' Progress advances from 65 here to 98 inside the pair loop further down.
		ProgressBar1.Value = 65
		If ngoc <> 0 Then
			max = 0
			min = 360
			PrintLine(2, "                      Danh S¸ch Gãc Dù KiÕn SÏ §o")
			PrintLine(2, "                      ----------******-----------")
			PrintLine(2, "   #=====o===================================o==============o============#")
			PrintLine(2, "   | Sè  |        KÝ    HiÖu    Gãc          | Gãc ThiÕt KÕ |  Ghi Chó   |")
			PrintLine(2, "   | TT  |   Tr¸i    |   Gi÷a    |   Ph¶i    | o   '    ""   |            |")
			PrintLine(2, "   |=====+===========+===========+===========+==============+============|")
			For i = 0 To ngoc - 1
				' Converts the stored angle to radians in place, so a second run over the same goc
				' data would scale it again.
				goc(i).goc = goc(i).goc * Pi / 180
				' j and k record the indices of the largest and smallest angle. If no angle beats
				' the starting values, they keep whatever they held before.
				If max < goc(i).Goc Then
					max = goc(i).Goc
					j = i
				End If
				If min > goc(i).Goc Then
					min = goc(i).Goc
					k = i
				End If
				' Right-aligns the degree part in three columns. For example, Doo = 45 gives Str "
				' 45", length 3, so one space.
				If Len(Str(Fix(goc(i).Doo))) = 2 Then Bu = "  "
				If Len(Str(Fix(goc(i).Doo))) = 3 Then Bu = " "
				If Len(Str(Fix(goc(i).Doo))) = 4 Then Bu = ""
				PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|  " & goc(i).dt & Space(Math.Max(0, 8 - Len(goc(i).dt))) & " |  " & goc(i).dg & Space(Math.Max(0, 8 - Len(goc(i).dg))) & " |  " & goc(i).dp & Space(Math.Max(0, 8 - Len(goc(i).dp))) & " | " & Bu & goc(i).Doo & " " & VB6.Format(goc(i).pH, "00") & " " & VB6.Format(goc(i).gi, "00.00") & " |            |")
			Next i
			PrintLine(2, "   #=====================================================================#")
		End If
		' The extremes use the j and k set in the angle loop, and they are printed only when there
		' are at least two angles.
		If ngoc > 1 Then
			PrintLine(2, "   Gãc nhá nhÊt : " & goc(k).dt & " " & goc(k).dg & " " & goc(k).dp & " " & goc(k).Doo & " " & VB6.Format(goc(k).pH, "00") & " " & VB6.Format(goc(k).gi, "00.00"))
			PrintLine(2, "   Gãc lín nhÊt : " & goc(j).dt & " " & goc(j).dg & " " & goc(j).dp & " " & goc(j).Doo & " " & VB6.Format(goc(j).pH, "00") & " " & VB6.Format(goc(j).gi, "00.00") & vbCrLf)
		End If
		ProgressBar1.Value = 70
		If ncanh <> 0 Then
			' max and min are reset because the angle section used them in radians. Here they
			' track side lengths, with j and k pointing at the longest and shortest sides.
			max = 0
			min = 10000000
			PrintLine(2, "                      Danh S¸ch C¹nh Dù KiÕn SÏ §o ")
			PrintLine(2, "                      ----------*********--------- ")
			PrintLine(2, "   #=================================================================#")
			PrintLine(2, "   |  S  |   §iÓm   |   §iÓm    |  ChiÒu Dµi  |   mS    |            |")
			PrintLine(2, "   |  T  |          |           |-------------+---------|    mS/S    |")
			PrintLine(2, "   |  T  |   §Çu    |   Cuèi    |    ( m )    |  ( m )  |            |")
			PrintLine(2, "   |=====+==========+===========+=============+=========+============|")
			For i = 0 To ncanh - 1
				If max < canh(i).s Then
					max = canh(i).s
					j = i
				End If
				If min > canh(i).s Then
					min = canh(i).s
					k = i
				End If
				' s holds the side length here. Later, after each tuongho call, the code reads
				' Math.Sqrt(s), so its meaning changes in that section.
				s = canh(i).s
				' Po is a weight whose inverse square root is the side error in metres. With a =
				' 3, b = 2 and s = 1000: sqrt(9 + 4) = 3.606, Po = 1e6 / 13 = 76923, so mS =
				' 0.003606. If the text matches neither model, or a and b are both 0, Po keeps its
				' previous value.
				If CboSSCanh.Text = ("mD=+/-sqr(a.a+b.b.ppm)") And msa * msa + msb * msb <> 0 Then
					Po = Math.Sqrt(msa * msa + msb * msb * s * s / 1000000.0#)
					Po = 1000000 / (Po * Po)
				End If
				' Linear model: with a = 3, b = 2 and s = 1000, 0.003 + 0.002 = 0.005 m, Po =
				' 40000, so mS = 0.005.
				If CboSSCanh.Text = ("mD=+/-(a+b.ppm)") And msa * msa + msb * msb <> 0 Then
					Po = msa / 1000 + msb * s / 1000000
					Po = 1 / (Po * Po)
				End If
				Bu = Len(Str(Fix(s)))
				' s * sqrt(Po) equals s / mS. It is printed rounded to hundreds, so 1000 / 0.005 =
				' 200000 prints as Round(2000) & "00".
				Khoang = Len(Str(Math.Round(s * Math.Sqrt(Po), 0)))
				PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " & canh(i).dd & Space(Math.Max(0, 8 - Len(canh(i).dd))) & " | " & canh(i).dc & Space(Math.Max(0, 8 - Len(canh(i).dc))) & "  | " & Space(7 - Bu) & VB6.Format(s, "0.000") & "  |  " & VB6.Format(1 / Math.Sqrt(Po), "0.000") & "  | 1 : " & Space(7 - Khoang) & Math.Round(s * Math.Sqrt(Po) / 100, 0) & "00 |")
			Next i
			PrintLine(2, "   *=================================================================*")
			If ncanh > 1 Then
				PrintLine(2, "   ChiÒu dµi c¹nh ng¾n nhÊt: " & canh(k).dd & " " & canh(k).dc & " " & VB6.Format(min, "0.000") & " (m).")
				PrintLine(2, "   ChiÒu dµi c¹nh dµi  nhÊt: " & canh(j).dd & " " & canh(j).dc & " " & VB6.Format(max, "0.000") & " (m)." & vbCrLf)
			End If
		End If
		ProgressBar1.Value = 75
		PrintLine(2, "      B¶ng To¹ §é §iÓm ThiÕt KÕ , Sai Sè VÞ TrÝ §iÓm Vµ ELIP Sai Sè.")
		PrintLine(2, "         ---------------------*************---------------------")
		PrintLine(2, " #===========================================================================#")
		PrintLine(2, " | S  |  Tªn   |     To¹ §é ThiÕt KÕ      |SaiSè VÞ TrÝ §iÓm|  ELIP Sai Sè   |")
		PrintLine(2, " | T  |        |------------o-------------+-----o-----o-----+-----o-----o----|")
		PrintLine(2, " | T  |  §iÓm  |    X(m)    |    Y(m)     |Mx(m)|My(m)|Mp(m)|A (m)|B (m)|F(o)|")
		PrintLine(2, " |====+========+============+=============+=====+=====+=====+=====+=====+====|")
		' max is reused to find the point with the largest sqrt(qxx + qyy), and iMax stores its
		' index for the summary.
		max = 0
		For i = 0 To sdm - 1
			' ir supplies an offset per unknown into r. The three lookups used below act as qxx,
			' qyy and the qxy cross term.
			If max < Math.Sqrt(r(2 * i + ir(2 * i)) + r(2 * i + 1 + ir(2 * i + 1))) Then
				max = Math.Sqrt(r(2 * i + ir(2 * i)) + r(2 * i + 1 + ir(2 * i + 1)))
				iMax = i
			End If
			' Semi-axes are sqrt((qxx + qyy ± sqrt((qxx - qyy)² + 4·qxy²)) / 2). For example, qxx
			' = 4e-6, qyy = 1e-6 and qxy = 0 give A = 0.002 and B = 0.001.
			Major(i) = Math.Sqrt(r(2 * i + ir(2 * i)) + r(2 * i + 1 + ir(2 * i + 1)) + Math.Sqrt((r(2 * i + ir(2 * i)) - r(2 * i + 1 + ir(2 * i + 1))) * (r(2 * i + ir(2 * i)) - r(2 * i + 1 + ir(2 * i + 1))) + 4 * r(2 * i + ir(2 * i + 1)) * r(2 * i + ir(2 * i + 1)))) / Math.Sqrt(2)
			Minor(i) = Math.Sqrt(r(2 * i + ir(2 * i)) + r(2 * i + 1 + ir(2 * i + 1)) - Math.Sqrt((r(2 * i + ir(2 * i)) - r(2 * i + 1 + ir(2 * i + 1))) * (r(2 * i + ir(2 * i)) - r(2 * i + 1 + ir(2 * i + 1))) + 4 * r(2 * i + ir(2 * i + 1)) * r(2 * i + ir(2 * i + 1)))) / Math.Sqrt(2)
			' Atan2 returns twice the axis direction, and adding 2π keeps it in [0, 2π). If qxx =
			' qyy and qxy is not 0, Atan2 returns ±π/2.
			MajorAngle(i) = Math.Atan2(2 * r(2 * i + ir(2 * i + 1)), r(2 * i + ir(2 * i)) - r(2 * i + 1 + ir(2 * i + 1)))
			If MajorAngle(i) < 0 Then
				MajorAngle(i) = MajorAngle(i) + 2 * Pi
			End If
			' Same alignment rule as the known-point table, with narrower columns (9/8 and 10/9).
			If diem(i).X >= 0 Then
				Khoang = Space(9 - Len(Str(Fix(diem(i).X))))
			End If
			If diem(i).X < 0 Then
				Khoang = Space(8 - Len(Str(Fix(diem(i).X))))
			End If
			If diem(i).Y >= 0 Then
				Hoa = Space(10 - Len(Str(Fix(diem(i).Y))))
			End If
			If diem(i).Y < 0 Then
				Hoa = Space(9 - Len(Str(Fix(diem(i).Y))))
			End If
			' 90 / Pi turns the doubled angle in radians into the axis direction in degrees within
			' [0, 180). For example, MajorAngle = Pi prints 90.0.
			PrintLine(2, " | " & i + 1 & Space(4 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & Khoang & VB6.Format(diem(i).X, "0.000") & "|" & Hoa & VB6.Format(diem(i).Y, "0.000") & "|" & VB6.Format(Math.Sqrt(r(2 * i + ir(2 * i))), "0.000") & "|" & VB6.Format(Math.Sqrt(r(2 * i + 1 + ir(2 * i + 1))), "0.000") & "|" & VB6.Format(Math.Sqrt(r(2 * i + ir(2 * i)) + r(2 * i + 1 + ir(2 * i + 1))), "0.000") & "|" & VB6.Format(Major(i), "0.000") & "|" & VB6.Format(Minor(i), "0.000") & "|" & VB6.Format(90 / Pi * MajorAngle(i), "00.0") & "|")
		Next i
		PrintLine(2, " *===========================================================================*" & vbCrLf)
		ProgressBar1.Value = 83
		PrintLine(2, "                        B¶ng T" & ChrW(173) & "¬ng Hç VÞ TrÝ §iÓm")
		PrintLine(2, vbTab & vbTab & vbTab & "----------*****----------")
		PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o")
		PrintLine(2, "  |  §iÓm  |  §iÓm  | ChiÒu Dµi |   mS  |         |  Ph" & ChrW(173) & "¬ng VÞ | ma  |M(th)|")
		PrintLine(2, "  |        |        |-----------+-------|  mS/S   |------------+-----+-----|")
		PrintLine(2, "  |  §Çu   |  Cuèi  |    (m)    |  (m)  |         | o  '   ""   |  ""  | (m) |")
		PrintLine(2, "  |========+========+===========+=======+=========+============+=====+=====|")
		' min tracks the smallest length-to-error ratio, max1 the largest sqrt(Fa) and max2 the
		' largest combined error. Each has its own pair of endpoint indices.
		min = 999999999999999.0#
		max1 = 0
		max2 = 0
		stb = 0
		dem = 0
		' Runs before the loop over dohinh(1) to dohinh(ndohinh), which starts at index 1.
		DoHinhLuoi()
		For i = 1 To ndohinh
			' Only entries with ma = 0 are printed, counted in dem and considered for the
			' extremes.
			If dohinh(i).ma = 0 Then
				' Progress steps fall at a quarter, half and three quarters of ndohinh (2, 5 and 7
				' for ndohinh = 10). They happen only if the entry at that index has ma = 0.
				If i = Fix(ndohinh / 4) Then
					ProgressBar1.Value = 86
				End If
				If i = Fix(ndohinh / 2) Then
					ProgressBar1.Value = 92
				End If
				If i = Fix(ndohinh * 3 / 4) Then
					ProgressBar1.Value = 98
				End If
				' Each row then reads s, fs, Fa, de, mi and se as left by this call for the pair's
				' two endpoints.
				tuongho(dohinh(i).dd, dohinh(i).dc)
				dem = dem + 1
				Bu = Len(Str(Fix(Math.Sqrt(s))))
				' sqrt(s) / sqrt(fs) is the length-to-error ratio, printed rounded to hundreds
				' after "1/".
				Khoang = Len(Str(Math.Round(Math.Sqrt(s) / Math.Sqrt(fs) / 100, 0)))
				' Right-aligns the degree part in three columns, by the same rule as the angle
				' table.
				If Len(Str(de)) = 2 Then Hoa = "  "
				If Len(Str(de)) = 3 Then Hoa = " "
				If Len(Str(de)) = 4 Then Hoa = ""
				' The last column adds the squared length error fs to the angular variance Fa,
				' scaled by the squared length s and divided by ro squared.
				PrintLine(2, "  |" & diem(dohinh(i).dd).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).dd).Ten))) & "|" & diem(dohinh(i).dc).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).dc).Ten))) & "|" & Space(7 - Bu) & VB6.Format(Math.Sqrt(s), "0.000") & " | " & VB6.Format(Math.Sqrt(fs), "0.000") & " |1/" & Space(6 - Khoang) & Math.Round(Math.Sqrt(s) / Math.Sqrt(fs) / 100, 0) & "00|" & Hoa & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & "|" & VB6.Format(Math.Sqrt(Fa), "00.00") & "|" & VB6.Format(Math.Sqrt(fs + Fa * s / ro / ro), "0.000") & "|")
				' Keeps the pair with the smallest ratio, meaning the weakest relative length. The
				' next two tests keep the pairs with the largest sqrt(Fa) and the largest combined
				' error.
				If min > Math.Sqrt(s) / Math.Sqrt(fs) Then
					min = Math.Sqrt(s) / Math.Sqrt(fs)
					d1 = dohinh(i).dd
					c1 = dohinh(i).dc
				End If
				If max1 < Math.Sqrt(Fa) Then
					max1 = Math.Sqrt(Fa)
					d2 = dohinh(i).dd
					c2 = dohinh(i).dc
				End If
				If max2 < Math.Sqrt(fs + Fa * s / (ro * ro)) Then
					max2 = Math.Sqrt(fs + Fa * s / (ro * ro))
					d3 = dohinh(i).dd
					c3 = dohinh(i).dc
				End If
			End If
		Next i
		stb = stb / dem
		PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o" & vbCrLf)
		PrintLine(2, vbTab & vbTab & vbTab & "KÕt Qña §¸nh Gi¸ §é ChÝnh X¸c")
		PrintLine(2, vbTab & vbTab & vbTab & " -----------*******-----------")
		PrintLine(2, vbTab & "1 . Sai sè TP träng sè ®¬n vÞ . " & vbCrLf & vbCrLf & vbTab & vbTab & " mo = 1" & vbCrLf)
		' The point name comes from iMax, and mp is the max found in the new-point table.
		PrintLine(2, vbTab & "2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(iMax).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & " mp = " & VB6.Format(max, "0.0000") & "(m)." & vbCrLf)
		' Shown as 1/ followed by min rounded to hundreds. For example, a ratio of 183456 prints
		' as 1835 followed by "00".
		PrintLine(2, vbTab & "3 . Sai sè trung ph" & ChrW(173) & "¬ng t" & ChrW(173) & "¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "mS/S = 1/ " & Math.Round(min / 100, 0) & "00" & vbCrLf)
		PrintLine(2, vbTab & "4 . Sai sè trung ph" & ChrW(173) & "¬ng ph" & ChrW(173) & "¬ng vÞ c¹nh yÕu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "ma = " & VB6.Format(max1, "0.00") & """" & vbCrLf)
		PrintLine(2, vbTab & "5 . Sai sè trung ph" & ChrW(173) & "¬ng t" & ChrW(173) & "¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "M(th) = " & VB6.Format(max2, "0.0000") & "(m)." & vbCrLf)
		PrintLine(2, vbTab & "---------------------------------------------------------" & vbCrLf)
		' Str(Day) is " 7" for a one-digit day, so length 2 adds a "0" and the day prints as 07.
		' The month uses the same rule.
		If Len(Str(DateAndTime.Day(Today))) = 2 Then Khoang = "0"
		If Len(Str(DateAndTime.Day(Today))) = 3 Then Khoang = ""
		If Len(Str(Month(Today))) = 2 Then Hoa = "0"
		If Len(Str(Month(Today))) = 3 Then Hoa = ""
		PrintLine(2, "                               Ngµy " & Khoang & DateAndTime.Day(Today) & " Th¸ng " & Hoa & Month(Today) & " N¨m " & Year(Today), vbCrLf)
		PrintLine(2, "        Ng" & ChrW(173) & "êi  thùc  hiÖn   ®o :........................" & vbCrLf)
		PrintLine(2, "        Ng" & ChrW(173) & "êi tÝnh to¸n ghi sæ :........................" & vbCrLf)
		' Takes the major and minor numbers from the running assembly's version information.
		PrintLine(2, "        KÕt qu¶ ®" & ChrW(173) & "îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf)
		PrintLine(2, "     ----------------------ooo0ooo -------------------------")
		' Closes channel 2 so the report can be opened elsewhere. The beep marks that writing
		' finished.
		FileClose(2)
		Beep()
	End Sub
End Class
