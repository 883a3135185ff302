' Writes the accuracy-estimate report for a free horizontal network as fixed-width text to
' KQUTMBTD.kq under the user's Documents\CalviMex folder. The single method reads counts, point,
' angle and edge arrays and the R and ir values held at form level, lays them out as tables, and
' moves ProgressBar1 from 65 to 98 as sections finish. For the relative-position table it calls
' DoHinhLuoi once before reading ndohinh and dohinh, then calls tuongho for each printed pair and
' reads that pair's values from the variables left after the call. Scratch variables such as max,
' min, j and k carry each table's extremes to the lines printed after it.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmUtmbtd
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Sections go to file number 2 in a fixed order: network indicators, node coordinates, planned
	''' angles, planned edges, coordinates with error ellipses, relative positions, accuracy
	''' summary, then date and signature lines. Each section resets the shared max, min, j and k it
	''' needs before its loop.
	''' </summary>
	Private Sub GhiKetQuaRaTep()
        ' Any failing statement is skipped and the next one runs; the last error is shown to the
        ' user once the file is closed. A report that cannot be opened (still open in Word) is
        ' shown at once and sets Coloi.
        On Error Resume Next

        ' These three serve as scratch padding: sometimes they hold spaces or a "0", sometimes a
        ' digit count that Space turns back into a number.
        Dim kho, vita, vite As String

		kho = ""
		vita = ""
		vite = ""
		
        ' Clearing first means the check after FileOpen sees only that call's error, not one left
        ' over from earlier code.
        Err.Clear()
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQUTMBTD.kq", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation) : Coloi = True : Exit Sub
		PrintLine(2, "                        KÕt Qu¶ ¦íc TÝnh L­íi MÆt B»ng Tù Do")
		' Centres the network name on column 38: a 20-character name gets 38 - 10 = 28 leading
		' spaces.
		PrintLine(2, Space(38 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
		PrintLine(2, "                   ------------------oOo------------------")
		PrintLine(2, "                        ChØ Tiªu Kü ThuËt Cña L­íi")
		PrintLine(2, "                        --------------------------")
		PrintLine(2, "                        1 . Tæng sè ®iÓm    : " & (sdm + sdg))
		PrintLine(2, "                        2 . Sè ®iÓm nót     : " & sdg)
		PrintLine(2, "                        3 . Sè ®iÓm míi lËp : " & sdm)
		PrintLine(2, "                        4 . Sè l­îng gãc ®o : " & ngoc)
		PrintLine(2, "                        5 . Sè l­îng c¹nh ®o: " & ncanh)
		PrintLine(2, "                        6 . Sè ph­¬ng vÞ ®o : " & npvi & ", ma=" & ma & """")
		' Item numbers shift with what was measured: with angles, the angle error is item 7 and
		' the edge error item 8; with edges only, the edge error becomes item 7.
		If ngoc <> 0 Then
			PrintLine(2, "                        7 . Sai sè ®o gãc   : mb=" & mb & """")
		End If
		If ncanh <> 0 And ngoc = 0 Then
			PrintLine(2, "                        7 . Sai sè ®o c¹nh  : a=" & msa & ",b=" & msb)
			PrintLine(2, "                          " & CboSSCanh.Text & vbCrLf)
		End If
		If ncanh <> 0 And ngoc <> 0 Then
			PrintLine(2, "                        8 . Sai sè ®o c¹nh  : a=" & msa & ",b=" & msb)
			PrintLine(2, "                          " & CboSSCanh.Text & vbCrLf)
		End If
		PrintLine(2, "                              To¹  §é  §iÓm  nót ")
		PrintLine(2, "                             --------*****------- ")
		PrintLine(2, "                #=================================================#")
		PrintLine(2, "                |  S  |   Tªn   |         To¹   §é   §iÓm         |")
		PrintLine(2, "                |  T  |         |----------------o----------------|")
		PrintLine(2, "                |  T  |   §iÓm  |      X(m)      |       Y(m)     |")
		PrintLine(2, "                |=====+=========+================+================|")
		' Node points follow the sdm new points in diem, so this loop starts at sdm and numbers
		' rows from 1 through i - sdm + 1.
		For i = sdm To sdm + sdg - 1
			' Str puts a space before a non-negative number and a minus before a negative one, so
			' both branches align the integer part: 1234.5 gives Len(" 1234") = 5 and 6 spaces,
			' while -1234.5 gives 5 spaces before its minus sign.
			If diem(i).X >= 0 Then vita = Space(11 - Len(Str(Fix(diem(i).X))))
			If diem(i).X < 0 Then vita = Space(10 - Len(Str(Fix(diem(i).X))))
			If diem(i).Y >= 0 Then vite = Space(11 - Len(Str(Fix(diem(i).Y))))
			If diem(i).Y < 0 Then vite = Space(10 - Len(Str(Fix(diem(i).Y))))
			' Math.Max stops Space from getting a negative count, so a name longer than 8
			' characters prints whole and pushes the rest of the row right.
			PrintLine(2, "                | " & i - sdm + 1 & Space(5 - Len(Str(i - sdm + 1))) & "| " & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & vita & VB6.Format(diem(i).X, "#0.0000#") & " |" & vite & VB6.Format(diem(i).Y, "#0.0000#") & " |")
		Next i
		PrintLine(2, "                *=================================================*" & vbCrLf)
		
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
			' The conversion to radians is written back into goc(i).goc, so the array holds
			' radians after this loop. min starts at 360, above any radian value, and max starts
			' at 0, so the first angle sets both.
			For i = 0 To ngoc - 1
				goc(i).goc = goc(i).goc * Pi / 180
				If max < goc(i).goc Then
					max = goc(i).goc
					j = i
				End If
				If min > goc(i).goc Then
					min = goc(i).goc
					k = i
				End If
				' Right-aligns the degrees to three places: 5 gives Str " 5" of length 2 and two
				' spaces, 45 gives one space, and 120 gives none.
				If Len(Str(Fix(goc(i).doo))) = 2 Then kho = "  "
				If Len(Str(Fix(goc(i).doo))) = 3 Then kho = " "
				If Len(Str(Fix(goc(i).doo))) = 4 Then kho = ""
				PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|  " & goc(i).dt & Space(Math.Max(0, 8 - Len(goc(i).dt))) & " |  " & goc(i).dg & Space(Math.Max(0, 8 - Len(goc(i).dg))) & " |  " & goc(i).dp & Space(Math.Max(0, 8 - Len(goc(i).dp))) & " | " & kho & goc(i).doo & " " & VB6.Format(goc(i).pH, "00") & " " & VB6.Format(goc(i).gi, "00.00") & " |            |")
			Next i
			PrintLine(2, "   #=====================================================================#")
		End If
		
		' j and k come from the angle loop above. The smallest and largest angles are printed only
		' when there are at least two angles.
		If ngoc > 1 Then
			PrintLine(2, "   Gãc nhá nhÊt : " & goc(k).dt & " " & goc(k).dg & " " & goc(k).dp & " " & goc(k).doo & " " & VB6.Format(goc(k).pH, "00") & " " & VB6.Format(goc(k).gi, "00.00"))
			PrintLine(2, "   Gãc lín nhÊt : " & goc(j).dt & " " & goc(j).dg & " " & goc(j).dp & " " & goc(j).doo & " " & VB6.Format(goc(j).pH, "00") & " " & VB6.Format(goc(j).gi, "00.00") & vbCrLf)
		End If
		
		ProgressBar1.Value = 70
		If ncanh <> 0 Then
			max = 0
			min = 10000000
			PrintLine(2, "                      Danh S¸ch C¹nh Dù KiÕn SÏ §o ")
			PrintLine(2, "                      ----------*********--------- ")
			PrintLine(2, "   #=================================================================#")
			PrintLine(2, "   |  S  |   §iÓm   |   §iÓm    |  ChiÒu Dµi  |   mS    |            |")
			PrintLine(2, "   |  T  |          |           |-------------+---------|    mS/S    |")
			PrintLine(2, "   |  T  |   §Çu    |   Cuèi    |    ( m )    |  ( m )  |            |")
			PrintLine(2, "   |=====+==========+===========+=============+=========+============|")
			' Picks the longest and shortest edge by canh(i).s; min starts at 10000000 m, so any
			' shorter edge replaces it.
			For i = 0 To ncanh - 1
				If max < canh(i).s Then
					max = canh(i).s
					j = i
				End If
				If min > canh(i).s Then
					min = canh(i).s
					k = i
				End If
				s = canh(i).s
				' Po follows the selected distance-error model. If neither model text is selected,
				' or a and b are both zero, Po keeps the value it already had. For
				' "mD=+/-(a+b.ppm)" with a = 2, b = 2 and s = 1000: Po = 0.002 + 0.002 = 0.004,
				' then 1/0.004² = 62500, so the mS column prints 1/√Po = 0.0040 m.
				If CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" And msa * msa + msb * msb <> 0 Then
					' For the square-root model with the same numbers: √(4 + 4) = 2.828 and Po =
					' 1e6/8 = 125000, so mS prints 0.0028 m.
					Po = Math.Sqrt((msa * msa + msb * msb * s * s / 1000000))
					Po = 1000000 / (Po * Po)
				End If
				If CboSSCanh.Text = "mD=+/-(a+b.ppm)" And msa * msa + msb * msb <> 0 Then
					Po = msa / 1000 + msb * s / 1000000
					Po = 1 / (Po * Po)
				End If
				' These are digit counts for right-aligning the length and the ratio. The ratio
				' s·√Po is printed rounded to hundreds with "00" appended, so 1000 m with Po =
				' 62500 gives 250000 and prints "1 : 250000".
				kho = Len(Str(Fix(s)))
				vita = Len(Str(Math.Round(s * Math.Sqrt(Po), 0)))
				PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " & canh(i).dd & Space(Math.Max(0, 8 - Len(canh(i).dd))) & " | " & canh(i).dc & Space(Math.Max(0, 8 - Len(canh(i).dc))) & "  | " & Space(7 - kho) & VB6.Format(s, "0.0000") & " |  " & VB6.Format(1 / Math.Sqrt(Po), "0.0000") & " | 1 : " & Space(7 - vita) & Math.Round((s * Math.Sqrt(Po)) / 100, 0) & "00 |")
			Next i
			PrintLine(2, "   *=================================================================*")
			If ncanh > 1 Then
				PrintLine(2, "   ChiÒu dµi c¹nh ng¾n nhÊt: " & canh(k).dd & " " & canh(k).dc & " " & VB6.Format(min, "0.000") & " (m).")
				PrintLine(2, "   ChiÒu dµi c¹nh dµi  nhÊt: " & canh(j).dd & " " & canh(j).dc & " " & VB6.Format(max, "0.000") & " (m)." & vbCrLf)
			End If
		End If
		
		ProgressBar1.Value = 75
		PrintLine(2, "         B¶ng To¹ §é C¸c §iÓm, Sai Sè VÞ TrÝ §iÓm Vµ ELIP Sai Sè.")
		PrintLine(2, "         ---------------------*************---------------------")
		PrintLine(2, " #===========================================================================#")
		PrintLine(2, " | S  |  Tªn   |     To¹   §é   §iÓm      |SaiSè VÞ TrÝ §iÓm|  ELIP Sai Sè   |")
		PrintLine(2, " | T  |        |------------o-------------+-------(cm)------+---(cm)----o----|")
		PrintLine(2, " | T  |  §iÓm  |    X(m)    |    Y(m)     | Mx  | My  | Mp  |  A  |  B  |F(o)|")
		PrintLine(2, " |====+========+============+=============+=====+=====+=====+=====+=====+====|")

		' Per point, the two R terms picked through ir print as Mx and My: 100 times their square
		' roots, in cm. Mp is the root of their sum, and the largest Mp selects iMax for summary
		' item 2.
		max = 0
		For i = 0 To nd - 1
			If max < Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) Then
				max = Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)))
				iMax = i
			End If
			' The ellipse semi-axes come from the X and Y terms and the cross term
			' R(2*i+ir(2*i+1)). With 4e-6, 1e-6 and 0: Major = √(5e-6 + 3e-6)/√2 = 0.002 m and
			' Minor = √(2e-6)/√2 = 0.001 m, printed as 0.20 and 0.10 cm.
			Major(i) = Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) + (Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / Math.Sqrt(2)
			Minor(i) = Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) - (Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / Math.Sqrt(2)
			' Atan2 returns twice the ellipse bearing, folded into 0..2π here; the printout
			' multiplies by 90/π, so it shows the bearing itself in degrees, 0 to 180. Example: 2φ
			' = π/2 prints 45.0.
			MajorAngle(i) = Math.Atan2(2 * R(2 * i + ir(2 * i + 1)), R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1)))

			If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * Pi

			' This uses the same sign-aware padding as the node table, with columns one space
			' narrower.
			If diem(i).X >= 0 Then vita = Space(9 - Len(Str(Fix(diem(i).X))))
			If diem(i).X < 0 Then vita = Space(8 - Len(Str(Fix(diem(i).X))))
			If diem(i).Y >= 0 Then vite = Space(10 - Len(Str(Fix(diem(i).Y))))
			If diem(i).Y < 0 Then vite = Space(9 - Len(Str(Fix(diem(i).Y))))
			' With the example terms above, Mp prints 100·√5e-6 = 0.22 cm.
			PrintLine(2, " | " & i + 1 & Space(4 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & vita & VB6.Format(diem(i).X, "0.000") & "|" & vite & VB6.Format(diem(i).Y, "0.000") & "| " & VB6.Format(100 * Math.Sqrt(R(2 * i + ir(2 * i))), "0.00") & "| " & VB6.Format(100 * Math.Sqrt(R(2 * i + 1 + ir(2 * i + 1))), "0.00") & "| " & VB6.Format(100 * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), "0.00") & "| " & VB6.Format(100 * Major(i), "0.00") & "| " & VB6.Format(100 * Minor(i), "0.00") & "|" & VB6.Format((90 / Pi) * MajorAngle(i), "00.0") & "|")
		Next i
		PrintLine(2, " *===========================================================================*" & vbCrLf)

		ProgressBar1.Value = 83
		PrintLine(2, "                        B¶ng T­¬ng Hç VÞ TrÝ §iÓm")
		PrintLine(2, vbTab & vbTab & vbTab & "----------*****----------")
		PrintLine(2, "  o========o========o===========o=======o=========o============o=====o======o")
		PrintLine(2, "  |  §iÓm  |  §iÓm  | ChiÒu Dµi |   mS  |         |  Ph­¬ng VÞ | ma  |M(th) |")
		PrintLine(2, "  |        |        |-----------+-------|  mS/S   |------------+-----+------|")
		PrintLine(2, "  |  §Çu   |  Cuèi  |    (m)    |  (m)  |         | o  '   ""   |  ""  | (m)  |")
		PrintLine(2, "  |========+========+===========+=======+=========+============+=====+======|")
		
		' These track, across printed pairs, the weakest relative-length ratio (min), the largest
		' azimuth error (max1) and the largest M(th) (max2). The endpoints are saved in d1/c1,
		' d2/c2 and d3/c3 for the summary. min starts huge so the first ratio replaces it.
		min = 999999999999999.0#
		max1 = 0
		max2 = 0
		stb = 0
		dem = 0
		' Only dohinh entries with ma = 0 are printed. The progress bar steps at the quarter, half
		' and three-quarter indices, so if that entry is skipped, the bar stays where it was.
		Call DoHinhLuoi()
		For i = 1 To ndohinh
			If dohinh(i).ma = 0 Then
				If i = Fix(ndohinh / 4) Then ProgressBar1.Value = 86
				If i = Fix(ndohinh / 2) Then ProgressBar1.Value = 92
				If i = Fix(ndohinh * 3 / 4) Then ProgressBar1.Value = 98
				
				' The row is built from s, fs, Fa, de, mi and se as they stand after tuongho
				' returns for this pair of point indices.
				Call tuongho(dohinh(i).dd, dohinh(i).dc)

				dem = dem + 1
				' s and fs are used under square roots for the length and its mS. The ratio √s/√fs
				' prints rounded to hundreds with "00" appended, and vite right-aligns the degrees
				' as in the angle table.
				kho = Len(Str(Fix(Math.Sqrt(s))))
				vita = Len(Str(Math.Round(Math.Sqrt(s) / Math.Sqrt(fs) / 100, 0)))
				If Len(Str(de)) = 2 Then vite = "  "
				If Len(Str(de)) = 3 Then vite = " "
				If Len(Str(de)) = 4 Then vite = ""
				' The last column puts fs and Fa·s/ro² under one square root.
				PrintLine(2, "  |" & diem(dohinh(i).dd).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).dd).Ten))) & "|" & diem(dohinh(i).dc).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).dc).Ten))) & "|" & Space(7 - kho) & VB6.Format(Math.Sqrt(s), "0.0000") & "| " & VB6.Format(Math.Sqrt(fs), "0.0000") & "|1/" & Space(6 - vita) & Math.Round((Math.Sqrt(s) / Math.Sqrt(fs)) / 100, 0) & "00|" & vite & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & "|" & VB6.Format(Math.Sqrt(Fa), "00.00") & "|" & VB6.Format(Math.Sqrt(fs + Fa * s / ro / ro), "0.0000") & "|")
				' A smaller √s/√fs marks a weaker relative length, so the minimum is kept here;
				' for ma and M(th), the maximum is kept.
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
		' The unit-weight error is printed as the fixed text mo = 1, not computed here.
		PrintLine(2, vbTab & "1 . Sai sè TP träng sè ®¬n vÞ . " & vbCrLf & vbCrLf & vbTab & vbTab & " mo = 1" & vbCrLf)
		PrintLine(2, vbTab & "2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(iMax).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & " mp = " & VB6.Format(max, "0.0000") & "(m)." & vbCrLf)
		' The weakest ratio is printed like the table: min rounded to hundreds with "00" appended.
		PrintLine(2, vbTab & "3 . Sai sè trung ph­¬ng t­¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "mS/S = 1/ " & Math.Round(min / 100, 0) & "00" & vbCrLf)
		PrintLine(2, vbTab & "4 . Sai sè trung ph­¬ng ph­¬ng vÞ c¹nh yÕu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "ma = " & VB6.Format(max1, "0.00") & """" & vbCrLf)
		PrintLine(2, vbTab & "5 . Sai sè trung ph­¬ng t­¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "M(th) = " & VB6.Format(max2, "0.0000") & "(m)." & vbCrLf)
		PrintLine(2, vbTab & "---------------------------------------------------------" & vbCrLf)
		
		' Str adds a leading space, so a one-digit day has length 2 and gets a "0" prefix: the 7th
		' prints as 07. The month works the same way.
		If Len(Str(DateAndTime.Day(Today))) = 2 Then vita = "0"
		If Len(Str(DateAndTime.Day(Today))) = 3 Then vita = ""

		If Len(Str(Month(Today))) = 2 Then vite = "0"
		If Len(Str(Month(Today))) = 3 Then vite = ""

		PrintLine(2, "                               Ngµy " & vita & DateAndTime.Day(Today) & " Th¸ng " & vite & Month(Today) & " N¨m " & Year(Today), vbCrLf)
		PrintLine(2, "        Ng­êi  thùc  hiÖn   ®o :........................" & vbCrLf)
		PrintLine(2, "        Ng­êi tÝnh to¸n ghi sæ :........................" & vbCrLf)
		' The version shown is Major.Minor from the running application's assembly information.
		PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf)
		PrintLine(2, "     ----------------------ooo0ooo -------------------------")
		FileClose(2)
		If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub

End Class
