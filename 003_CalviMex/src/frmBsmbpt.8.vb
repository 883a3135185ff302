' Writes a fixed-layout text report of a survey network computation to KQBSMBPT.kq. It reads
' results already held in form-level state: points in diem, angles in goc, sides in canh,
' corrections in V, ds1 and ds2, and the cofactor values R with offsets ir, all scaled by mo.
' Sections go out in a fixed order: counts and accuracy settings, known points, new points with
' their error ellipses, corrected angles, corrected sides, point-pair accuracy from DoHinhLuoi and
' tuongho, a summary of extremes, and a signature block. Along the way the method fills Major,
' Minor and MajorAngle and moves ProgressBar1 from 55 to 64.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmBsmbpt
	Inherits System.Windows.Forms.Form

Private Sub GhiKetQuaRaTepText()
	' Any statement that raises an error jumps to Loi, which reports it and sets Coloi.
	On Error GoTo Loi
	' File number 2 must not already be open elsewhere. OpenMode.Output replaces any earlier
	' report at this path in the user's Documents\CalviMex folder.
	FileOpen(2, (System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBPT.kq"), OpenMode.Output)
	PrintLine(2, "                   KÕt Qu¶ B×nh Sai L" & ChrW(173) & "íi MÆt B»ng Phô Thuéc")
	' Centres Tenluoi on column 38. For a 10-character name, Fix(10/2)=5 gives 33 leading spaces.
	' A name longer than 77 characters makes the Space count negative, which raises an error and
	' sends control to Loi.
	PrintLine(2, Space(38 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
	PrintLine(2, "                   ------------------oOo------------------")
	PrintLine(2, "                        ChØ Tiªu Kü ThuËt Cña L" & ChrW(173) & "íi")
	PrintLine(2, "                        --------------------------")
	PrintLine(2, "                        1 . Tæng sè ®iÓm    : " & CStr(sdm + sdg))
	PrintLine(2, "                        2 . Sè ®iÓm gèc     : " & CStr(sdg))
	PrintLine(2, "                        3 . Sè ®iÓm míi lËp : " & CStr(sdm))
	PrintLine(2, "                        4 . Sè l" & ChrW(173) & "îng gãc ®o : " & CStr(ngoc))
	PrintLine(2, "                        5 . Sè l" & ChrW(173) & "îng c¹nh ®o: " & CStr(ncanh))
	' Item 6 always prints the count, and the ma value is added only when direction observations
	' exist. Items 7 and 8 then shift: angle accuracy takes 7 if there are angles, and side
	' accuracy takes 7 or 8 depending on whether angles exist.
	If npvi = 0 Then
		PrintLine(2, "                        6 . Sè ph" & ChrW(173) & "¬ng vÞ ®o : " & CStr(npvi))
	End If
	If npvi <> 0 Then
		PrintLine(2, "                        6 . Sè ph" & ChrW(173) & "¬ng vÞ ®o : " & CStr(npvi) & ", ma=" & CStr(ma) & """")
	End If
	If ngoc <> 0 Then
		PrintLine(2, "                        7 . Sai sè ®o gãc   : mb=" & CStr(mb) & """")
	End If
	If (ncanh <> 0) And (ngoc = 0) Then
		PrintLine(2, "                        7 . Sai sè ®o c¹nh  : a=" & CStr(msa) & ",b=" & CStr(msb))
		PrintLine(2, "                            " & Me.CboSSCanh.Text & vbCrLf)
	End If
	If (ncanh <> 0) And (ngoc <> 0) Then
		PrintLine(2, "                        8 . Sai sè ®o c¹nh  : a=" & CStr(msa) & ",b=" & CStr(msb))
		PrintLine(2, "                            " & Me.CboSSCanh.Text)
	End If
	' Item 9 (txtHo) appears only when Check1 is ticked and sides exist. The same condition
	' selects the wider side table further down.
	If ((Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked) And (ncanh <> 0)) Then
		PrintLine(2, "                        9 . §é cao mÆt chiÕu: Ho=" & txtHo.Text & " (m)")
	End If
	PrintLine(2, "                              To¹  §é  §iÓm  Gèc ")
	PrintLine(2, "                             --------*****------- ")
	PrintLine(2, "                #===============================================#")
	PrintLine(2, "                |  S  |   Tªn   |        To¹   §é   §iÓm        |")
	PrintLine(2, "                |  T  |         |---------------o---------------|")
	PrintLine(2, "                |  T  |   §iÓm  |      X(m)     |      Y(m)     |")
	PrintLine(2, "                |=====+=========+===============+===============|")
	' Known points occupy indices sdm to sdm+sdg-1, after the sdm new points. Rows are numbered
	' from 1 by subtracting sdm.
	For i = sdm To (sdm + sdg - 1)
		' Str puts a leading space before non-negatives, so "123" becomes " 123" (length 4) and
		' gets Space(10-4)=6. A negative like -123 is also length 4 but gets one space less,
		' because the formatted value already carries the minus sign. This keeps both columns
		' right-aligned.
		If (diem(i).X >= 0) Then
			xau1 = Space(10 - Len(Str(Fix(diem(i).X))))
		End If
		If (diem(i).X < 0) Then
			xau1 = Space(9 - Len(Str(Fix(diem(i).X))))
		End If
		If (diem(i).Y >= 0) Then
			xau2 = Space(10 - Len(Str(Fix(diem(i).Y))))
		End If
		If (diem(i).Y < 0) Then
			xau2 = Space(9 - Len(Str(Fix(diem(i).Y))))
		End If
		' Math.Max stops names longer than 8 characters from producing a negative Space count;
		' such names simply push the row wider. The "#0.0000#" format prints four or five
		' decimals.
		PrintLine(2, "                | " & i - sdm + 1 & Space(5 - Len(Str(i - sdm + 1))) & "| " & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & xau1 & VB6.Format(diem(i).X, "#0.0000#") & " |" & xau2 & VB6.Format(diem(i).Y, "#0.0000#") & " |")
	Next
	PrintLine(2, "                *===============================================*" & vbCrLf)
	ProgressBar1.Value = 55
	PrintLine(2, "     B¶ng To¹ §é C¸c §iÓm Míi LËp , Sai Sè VÞ TrÝ §iÓm Vµ ELIP Sai Sè.")
	PrintLine(2, "         ---------------------*************---------------------")
	PrintLine(2, " #===========================================================================#")
	PrintLine(2, " | S  |  Tªn   |     To¹   §é   §iÓm      |SaiSè VÞ TrÝ §iÓm|  ELIP Sai Sè   |")
	PrintLine(2, " | T  |        |------------o-------------|-----o-----o-----+-----o-----o----|")
	PrintLine(2, " | T  |  §iÓm  |    X(m)    |    Y(m)     |Mx(m)|My(m)|Mp(m)|A (m)|B (m)|F(o)|")
	PrintLine(2, " |====+========+============+=============+=====+=====+=====+=====+=====+====|")
	' max and imax track the new point with the largest position error, mo*sqrt(Rx+Ry). Its name
	' and value are printed in the summary.
	max = 0
	For i = 0 To (sdm - 1)
		If max < (mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)))) Then
			max = mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)))
			imax = i
		End If
		' R(2i+ir(2i)), R(2i+1+ir(2i+1)) and R(2i+ir(2i+1)) serve as the X cofactor, the Y
		' cofactor and their covariance. Dividing by Math.Sqrt(2) outside the root equals halving
		' inside it. The result is mo*sqrt((Qxx+Qyy ± sqrt((Qxx-Qyy)^2+4Qxy^2))/2), giving the
		' semi-axes A and B.
		Major(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) + Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Math.Sqrt(2)
		Minor(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) - Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Math.Sqrt(2)
		' This is the doubled orientation angle. Atan2 returns it in (-pi, pi], and negatives
		' are shifted up by 2pi.
		MajorAngle(i) = Math.Atan2(2 * R(2 * i + ir(2 * i + 1)), (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))))
		If MajorAngle(i) < 0 Then MajorAngle(i) = (MajorAngle(i) + 2 * Math.PI)
		If (diem(i).X >= 0) Then
			xau1 = Space(9 - Len(Str(Fix(diem(i).X))))
		End If
		If (diem(i).X < 0) Then
			xau1 = Space(8 - Len(Str(Fix(diem(i).X))))
		End If
		If (diem(i).Y >= 0) Then
			xau2 = Space(10 - Len(Str(Fix(diem(i).Y))))
		End If
		If (diem(i).Y < 0) Then
			xau2 = Space(9 - Len(Str(Fix(diem(i).Y))))
		End If
		' The printed angle is 90/pi times the doubled angle, which halves it and converts to
		' degrees. A MajorAngle of pi prints as 90.0, so the output stays within 0 to 180.
		PrintLine(2, " | " & i + 1 & Space(4 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & xau1 & VB6.Format(diem(i).X, "0.000") & "|" & xau2 & VB6.Format(diem(i).Y, "0.000") & "|" & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i))), "0.000") & "|" & VB6.Format(mo * Math.Sqrt(R(2 * i + 1 + ir(2 * i + 1))), "0.000") & "|" & VB6.Format(mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), "0.000") & "|" & VB6.Format(Major(i), "0.000") & "|" & VB6.Format(Minor(i), "0.000") & "|" & VB6.Format(90 / Math.PI * MajorAngle(i), "00.0") & "|")
	Next
	PrintLine(2, " *===========================================================================*" & vbCrLf)
	ProgressBar1.Value = 57

	If ngoc <> 0 Then
		PrintLine(2, "                         B¶ng TrÞ B×nh Sai Gãc ")
		PrintLine(2, "                      ----------******-----------")
		PrintLine(2, "   #=====o==========================o=============o========o=============#")
		PrintLine(2, "   | Sè  |     KÝ   HiÖu   Gãc      |   TrÞ  §o   |Sè H.C  | TrÞ B×nh Sai|")
		PrintLine(2, "   | TT  |  Tr¸i  |  Gi÷a  |  Ph¶i  | o   '    ""  |   ""    | o   '   ""   |")
		PrintLine(2, "   |=====+========+========+========+=============+========+=============|")
		For i = 0 To ngoc - 1
			' goc(i).rad is split into degrees, minutes and seconds. V(i) is a correction in
			' seconds, so dividing by 3600 before adding turns it into degrees for the corrected
			' value.
			deg = goc(i).rad * 180 / Math.PI
			de = Fix(deg)
			mi = Fix((deg - de) * 60)
			se = ((deg - de) * 60 - mi) * 60
			deg = deg + V(i) / 3600
			de1 = Fix(deg)
			mi1 = Fix((deg - de1) * 60)
			se1 = ((deg - de1) * 60 - mi1) * 60
			' Str(de) of length 2 means a single digit (for example " 5"). The " 0" prefix then
			' gives " 05", so one- to three-digit degrees fill the same width.
			If Len(Str(de)) = 2 Then xau = " 0"
			If Len(Str(de)) = 3 Then xau = " "
			If Len(Str(de)) = 4 Then xau = ""
			If Len(Str(de1)) = 2 Then xau1 = " 0"
			If Len(Str(de1)) = 3 Then xau1 = " "
			If Len(Str(de1)) = 4 Then xau1 = ""
			If V(i) > 0 Then xau2 = Space(4 - Len(Str(Fix(V(i))))) & "+"
			If V(i) < 0 Then xau2 = Space(4 - Len(Str(Fix(V(i)))))
			If VB6.Format(V(i), "0.00") = 0 Then xau2 = Space(4 - Len(Str(Fix(V(i))))) & " "
			PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem(goc(i).it).Ten & Space(Math.Max(0, 8 - Len(diem(goc(i).it).Ten))) & "|" & diem(goc(i).ig).Ten & Space(Math.Max(0, 8 - Len(diem(goc(i).ig).Ten))) & "|" & diem(goc(i).ip).Ten & Space(Math.Max(0, 8 - Len(diem(goc(i).ip).Ten))) & "|" & xau & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & " |" & xau2 & VB6.Format(V(i), "0.00") & " |" & xau1 & de1 & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, "00.00") & " |")
		Next
		PrintLine(2, "   #=====================================================================#" & vbCrLf)
	End If

	ProgressBar1.Value = 60

	' Side corrections sit in V after the ngoc angle corrections, hence the index i+ngoc. In this
	' layout canh(i).s already includes ds1 and ds2, so the measured length is printed as
	' s-ds1-ds2. The corrected length is s plus V.
	If (ncanh <> 0) And (Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked) Then
		PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
		PrintLine(2, "                      ----------*********--------- ")
		PrintLine(2, "   #=========================================================================#")
		PrintLine(2, "   |  S  | KÝ hiÖu c¹nh ®o |ChiÒu dµi |  Sè  c¶i chÝnh  | Sè H.C  |TrÞ B.Sai |")
		' The header of the second reduction column follows CboPhepchieu: "GAUSS" selects one
		' label, and any other text selects the UTM label.
		If CboPhepchieu.Text = "GAUSS" Then
			PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  Gauss |  C¹nh   |  C¹nh    |")
		Else
			PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  UTM   |  C¹nh   |  C¹nh    |")
		End If
		PrintLine(2, "   |  T  |  ®Çu   |  cuèi  |  ( m )   | ( m )  | ( m )  |  ( m )  |  ( m )   |")
		PrintLine(2, "   |=====+========+========+==========+========+========+=========+==========|")
		For i = 0 To ncanh - 1
			id = canh(i).id
			ic = canh(i).ic
			xau = Space(6 - Len(Str(Fix(canh(i).s))))
			xau1 = Space(6 - Len(Str(Fix(canh(i).s + V(i + ngoc)))))
			If ds1(i) > 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i))))) & "+"
			If ds1(i) < 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i)))))
			' Each sign-slot width (2, 4 or 3) matches the space reserved before that column. The
			' zero test blanks the sign when the value rounds to 0.000.
			If VB6.Format(ds1(i), "0.000") = 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i))))) & " "
			If V(i + ngoc) > 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
			If V(i + ngoc) < 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc)))))
			If VB6.Format(V(i + ngoc), "0.000") = 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
			If ds2(i) > 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i))))) & "+"
			If ds2(i) < 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i)))))
			If VB6.Format(ds2(i), "0.000") = 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i))))) & " "
			PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem(id).Ten & Space(Math.Max(0, 8 - Len(diem(id).Ten))) & "|" & diem(ic).Ten & Space(Math.Max(0, 8 - Len(diem(ic).Ten))) & "|" & xau & VB6.Format(canh(i).s - ds1(i) - ds2(i), "0.000") & " | " & xau2 & VB6.Format(ds1(i), "0.000") & " |" & xau4 & VB6.Format(ds2(i), "0.000") & " |" & xau3 & VB6.Format(V(i + ngoc), "0.000") & " |" & xau1 & VB6.Format(canh(i).s + V(i + ngoc), "0.000") & " |")
		Next

		PrintLine(2, "   *=========================================================================*" & vbCrLf)
	End If


	' This simpler layout covers the unticked case and prints canh(i).s as measured, with no
	' reduction columns.
	If (ncanh <> 0) And (Me.Check1.CheckState = System.Windows.Forms.CheckState.Unchecked) Then
		PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
		PrintLine(2, "                      ----------*********--------- ")
		PrintLine(2, "   #================================================================#")
		PrintLine(2, "   |  S  |   KÝ HiÖu C¹nh §o    |ChiÒu dµi ®o| Sè H.C  |TrÞ B×nh Sai|")
		PrintLine(2, "   | T T |   §Çu    |   Cuèi    |    ( m )   |  ( m )  |    ( m )   |")
		PrintLine(2, "   |=====+==========+===========+============+=========+============|")

		For i = 0 To ncanh - 1
			id = canh(i).id
			ic = canh(i).ic
			xau = Space(8 - Len(Str(Fix(canh(i).s))))
			xau1 = Space(8 - Len(Str(Fix(canh(i).s + V(i + ngoc)))))
			If V(i + ngoc) > 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
			If V(i + ngoc) < 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc)))))
			If VB6.Format(V(i + ngoc), "0.000") = 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
			PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " & diem(id).Ten & Space(Math.Max(0, 8 - Len(diem(id).Ten))) & " | " & diem(ic).Ten & Space(Math.Max(0, 8 - Len(diem(ic).Ten))) & "  |" & xau & VB6.Format(canh(i).s, "0.000") & " |" & xau2 & VB6.Format(V(i + ngoc), "0.000") & " |" & xau1 & VB6.Format(canh(i).s + V(i + ngoc), "0.000") & " |")
		Next
		PrintLine(2, "   *================================================================*" & vbCrLf)
	End If

	ProgressBar1.Value = 62

	PrintLine(2, "                        B¶ng T" & ChrW(173) & "¬ng Hç VÞ TrÝ §iÓm")
	PrintLine(2, vbTab & vbTab & vbTab & "----------*****----------")
	PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o")
	PrintLine(2, "  |  §iÓm  |  §iÓm  | ChiÒu Dµi |   mS  |         |  Ph" & ChrW(173) & "¬ng VÞ | ma  |M(th)|")
	PrintLine(2, "  |        |        |-----------+-------|  mS/S   |------------+-----+-----|")
	PrintLine(2, "  |  §Çu   |  Cuèi  |    (m)    |  (m)  |         | o  '   ""   |  ""  | (m) |")
	PrintLine(2, "  |========+========+===========+=======+=========+============+=====+=====|")
	' min starts very large so the first pair always replaces it. max1 and max2 start at zero, so
	' any computed value replaces them.
	min = 999999999999999.0
	max1 = 0
	max2 = 0
	stb = 0
	dem = 0
	' DoHinhLuoi must run before this loop, because the loop reads ndohinh and dohinh from index 1
	' upward.
	DoHinhLuoi()
	ProgressBar1.Value = 64

	For i = 1 To ndohinh
		' Only entries whose ma is 0 are reported. tuongho(id, ic) leaves s, fs, Fa and de, mi, se
		' in shared state for that pair. Here sqrt(s) is printed as the length and mo*sqrt(fs) as
		' its error.
		If dohinh(i).ma = 0 Then
			tuongho(dohinh(i).id, dohinh(i).ic)
			dem = dem + 1
			xau = Len(Str(Fix(Math.Sqrt(s))))
			' The relative error is shown as 1/N with N rounded to hundreds. For a length of 1000
			' m with mS = 0.01 m, the ratio is 100000, dividing by 100 gives 1000, and the line
			' prints "1/" & 1000 & "00".
			xau1 = Len(Str(Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0)))
			If Len(Str(de)) = 2 Then xau2 = "  "
			If Len(Str(de)) = 3 Then xau2 = " "
			If Len(Str(de)) = 4 Then xau2 = ""
			' The last column is mo*sqrt(fs + Fa*s/ro^2), which combines the length error with the
			' direction error scaled by the squared length and divided by ro twice.
			PrintLine(2, "  |" & diem(dohinh(i).id).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).id).Ten))) & "|" & diem(dohinh(i).ic).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).ic).Ten))) & "|" & Space(7 - xau) & VB6.Format(Math.Sqrt(s), "0.000") & " | " & VB6.Format(mo * Math.Sqrt(fs), "0.000") & " |1/" & Space(6 - xau1) & Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0) & "00|" & xau2 & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & "|" & VB6.Format(mo * Math.Sqrt(Fa), "00.00") & "|" & VB6.Format(mo * Math.Sqrt(fs + Fa * s / ro / ro), "0.000") & "|")

			' min, max1 and max2 each keep the pair with the smallest length ratio, the largest
			' direction error and the largest combined error. Their endpoint indices d1/c1, d2/c2
			' and d3/c3 label the summary lines.
			If min > (Math.Sqrt(s) / (mo * Math.Sqrt(fs))) Then
				min = (Math.Sqrt(s) / (mo * Math.Sqrt(fs)))
				d1 = dohinh(i).id
				c1 = dohinh(i).ic
			End If
			If max1 < (mo * Math.Sqrt(Fa)) Then
				max1 = (mo * Math.Sqrt(Fa))
				d2 = dohinh(i).id
				c2 = dohinh(i).ic
			End If
			If max2 < (mo * Math.Sqrt(fs + (Fa * s) / (ro * ro))) Then
				max2 = (mo * Math.Sqrt(fs + (Fa * s) / (ro * ro)))
				d3 = dohinh(i).id
				c3 = dohinh(i).ic
			End If
		End If
	Next
	stb = stb / dem
	PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o" & vbCrLf)
	PrintLine(2, vbTab & vbTab & vbTab & "KÕt Qña §¸nh Gi¸ §é ChÝnh X¸c")
	PrintLine(2, vbTab & vbTab & vbTab & " -----------*******-----------")
	PrintLine(2, vbTab & "1 . Sai sè trung ph" & ChrW(173) & "¬ng träng sè ®¬n vÞ . " & vbCrLf & vbCrLf & vbTab & vbTab & " mo = " & VB6.Format(mo, "0.000") & vbCrLf)
	PrintLine(2, vbTab & "2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(imax).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & " mp = " & VB6.Format(max, "0.000") & "(m)." & vbCrLf)
	' The summary repeats the hundreds rounding from the table, so the printed ratio matches the
	' row for pair d1-c1.
	PrintLine(2, vbTab & "3 . Sai sè trung ph" & ChrW(173) & "¬ng t" & ChrW(173) & "¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "mS/S = 1/ " & CStr(Math.Round(min / 100, 0)) & "00" & vbCrLf)
	PrintLine(2, vbTab & "4 . Sai sè trung ph" & ChrW(173) & "¬ng ph" & ChrW(173) & "¬ng vÞ c¹nh yÕu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "ma = " & VB6.Format(max1, "0.00") & """" & vbCrLf)
	PrintLine(2, vbTab & "5 . Sai sè trung ph" & ChrW(173) & "¬ng t" & ChrW(173) & "¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "M(th) = " & VB6.Format(max2, "0.000") & "(m)." & vbCrLf)
	PrintLine(2, vbTab & "---------------------------------------------------------" & vbCrLf)

	' A single-digit day or month has a Str length of 2 (a leading space plus the digit), so a "0"
	' is added in front. Day 7 therefore prints as 07.
	If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
	If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
	If Len(Str(Month(Today))) = 2 Then xau2 = "0"
	If Len(Str(Month(Today))) = 3 Then xau2 = ""
	PrintLine(2, "                               Ngµy " & xau1 & DateAndTime.Day(Today) & " Th¸ng " & xau2 & Month(Today) & " N¨m " & Year(Today), vbCrLf)
	PrintLine(2, "        Ng" & ChrW(173) & "êi  thùc  hiÖn   ®o :........................", vbCrLf)
	PrintLine(2, "        Ng" & ChrW(173) & "êi tÝnh to¸n ghi sæ :........................", vbCrLf)
	' The software line takes its major and minor numbers from the running assembly's version
	' info.
	PrintLine(2, "        KÕt qu¶ ®" & ChrW(173) & "îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbCrLf)
	PrintLine(2, "     ----------------------ooo0ooo -------------------------")
	FileClose(2)
	Exit Sub
Loi:
	' The file is closed before the message box, so an error in the middle of writing still
	' releases file number 2. The handler then sets Coloi, and any text written so far stays in
	' the file.
	FileClose(2)
	MsgBox("Sai số quá to không hợp lệ, đề nghị kiểm tra lại tệp số liệu." & Chr(13), MsgBoxStyle.Critical, "Thông báo lỗi")
	Coloi = True
End Sub
End Class
