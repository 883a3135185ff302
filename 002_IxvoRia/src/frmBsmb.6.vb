' Writes the adjustment report for a dependent plane control network to a fixed-width text file,
' KQBSMBPT.kq, in the CalviMex folder under the user's Personal folder. The report reads results
' already held in shared form state: point list diem, angles goc, distances canh, corrections V,
' cofactor array R with offsets ir, and unit-weight error mo. These must all be filled by an
' earlier adjustment run before this method is called. Sections are written in order: technical
' summary, known points, new points with error ellipses, adjusted angles, adjusted distances, and
' relative accuracy between point pairs. Progress bar values run from 55 to 64 along the way, and
' any runtime error ends in a message and sets Coloi.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.DatabaseServices
Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form

    Private Sub GhiKetQuaRaTepText()
        ' Any runtime error jumps to the handler at label 1300, which reports it and sets the
        ' error flag.
        On Error GoTo 1300
        ' Output mode replaces any earlier report. If the CalviMex folder does not exist, the open
        ' fails and control goes to the handler.
        FileOpen(2, System.Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\" & "KQBSMBPT.kq", Microsoft.VisualBasic.OpenMode.Output)
        PrintLine(2, "                   KÕt Qu¶ B×nh Sai L" & ChrW(173) & "íi MÆt B»ng Phô Thuéc")
        ' Centres the network name on a 76-column line. A 20-character name gets 38 − 10 = 28
        ' spaces. A name longer than 77 characters makes Space negative, which raises an error.
        PrintLine(2, Space(38 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                   ------------------oOo------------------")
        PrintLine(2, "                        ChØ Tiªu Kü ThuËt Cña L" & ChrW(173) & "íi")
        PrintLine(2, "                        --------------------------")
        PrintLine(2, "                        1 . Tæng sè ®iÓm    : " & (sdm + sdg))
        PrintLine(2, "                        2 . Sè ®iÓm gèc     : " & sdg)
        PrintLine(2, "                        3 . Sè ®iÓm míi lËp : " & sdm)
        PrintLine(2, "                        4 . Sè l" & ChrW(173) & "îng gãc ®o : " & ngoc)
        PrintLine(2, "                        5 . Sè l" & ChrW(173) & "îng c¹nh ®o: " & ncanh)
        If npvi = 0 Then PrintLine(2, "                        6 . Sè ph" & ChrW(173) & "¬ng vÞ ®o : " & npvi)
        ' The azimuth error ma is printed only when azimuths were measured.
        If npvi <> 0 Then PrintLine(2, "                        6 . Sè ph" & ChrW(173) & "¬ng vÞ ®o : " & npvi & ", ma=" & ma & Chr(34))
        If ngoc <> 0 Then PrintLine(2, "                        7 . Sai sè ®o gãc   : mb=" & mb & Chr(34))
        ' Item numbering shifts with the data. With no angles, distance accuracy becomes item 7.
        ' Otherwise item 7 is angle accuracy and distance accuracy is item 8.
        If ncanh <> 0 And ngoc = 0 Then
            PrintLine(2, "                        7 . Sai sè ®o c¹nh  : a=" & msa & ",b=" & msb)
            PrintLine(2, "                            " & CboSSCanh.Text & vbCrLf)
        End If
        If ncanh <> 0 And ngoc <> 0 Then
            PrintLine(2, "                        8 . Sai sè ®o c¹nh  : a=" & msa & ",b=" & msb)
            PrintLine(2, "                            " & CboSSCanh.Text)
        End If
        ' The projection-plane height is reported only when that option is checked and distances
        ' exist.
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then PrintLine(2, "                        9 . §é cao mÆt chiÕu: " & "Ho=" & txtHo.Text & " (m)")
        PrintLine(2, "                              To¹  §é  §iÓm  Gèc ")
        PrintLine(2, "                             --------*****------- ")
        PrintLine(2, "                #===============================================#")
        PrintLine(2, "                |  S  |   Tªn   |        To¹   §é   §iÓm        |")
        PrintLine(2, "                |  T  |         |---------------o---------------|")
        PrintLine(2, "                |  T  |   §iÓm  |      X(m)     |      Y(m)     |")
        PrintLine(2, "                |=====+=========+===============+===============|")
        ' Known points are stored after the sdm new points, at indices sdm to sdm+sdg−1. Row
        ' numbers restart at 1.
        For i = sdm To sdm + sdg - 1
            ' Str adds a leading space to non-negative numbers, so Str(1234) and Str(-1234) are
            ' both 5 characters long. The formatted negative value carries an extra "-", so it
            ' gets one less space of padding to keep the column aligned.
            If diem(i).X >= 0 Then xau1 = Space(10 - Len(Str(Fix(diem(i).X))))
            If diem(i).X < 0 Then xau1 = Space(9 - Len(Str(Fix(diem(i).X))))
            If diem(i).Y >= 0 Then xau2 = Space(10 - Len(Str(Fix(diem(i).Y))))
            If diem(i).Y < 0 Then xau2 = Space(9 - Len(Str(Fix(diem(i).Y))))
            ' Names are padded to 8 characters. A longer name is written whole, without padding.
            PrintLine(2, "                | " & i - sdm + 1 & Space(5 - Len(Str(i - sdm + 1))) & "| " & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & xau1 & Format(diem(i).X, "#0.0000#") & " |" & xau2 & Format(diem(i).Y, "#0.0000#") & " |")
        Next i
        PrintLine(2, "                *===============================================*" & vbCrLf)
        ProgressBar1.Value = 55
        PrintLine(2, "     B¶ng To¹ §é C¸c §iÓm Míi LËp , Sai Sè VÞ TrÝ §iÓm Vµ ELIP Sai Sè.")
        PrintLine(2, "         ---------------------*************---------------------")
        PrintLine(2, " #===========================================================================#")
        PrintLine(2, " | S  |  Tªn   |     To¹   §é   §iÓm      |SaiSè VÞ TrÝ §iÓm|  ELIP Sai Sè   |")
        PrintLine(2, " | T  |        |------------o-------------|-----o-----o-----+-----o-----o----|")
        PrintLine(2, " | T  |  §iÓm  |    X(m)    |    Y(m)     |Mx(m)|My(m)|Mp(m)|A (m)|B (m)|F(o)|")
        PrintLine(2, " |====+========+============+=============+=====+=====+=====+=====+=====+====|")
        ' max and imax collect the largest point position error, which is reported later as the
        ' weakest point.
        max = 0
        For i = 0 To sdm - 1
            ' Per point i, the X variance factor is R(2i+ir(2i)), the Y one is R(2i+1+ir(2i+1)),
            ' and their covariance is R(2i+ir(2i+1)). Position error Mp = mo·√(Qxx+Qyy).
            If max < mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) Then max = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) : imax = i
            ' Semi-axes of the error ellipse: A, B = mo·√((Qxx+Qyy ± √((Qxx−Qyy)²+4Qxy²))/2).
            ' Example: Qxx=4, Qyy=1, Qxy=0, mo=1 gives A=2, B=1 and Mp=√5≈2.236.
            Major(i) = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) + Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Sqrt(2)
            Minor(i) = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) - Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Sqrt(2)
            ' Atan2 returns twice the ellipse direction, in (−π, π]. The halving happens when
            ' the row is printed.
            MajorAngle(i) = Atan2(2 * R(2 * i + ir(2 * i + 1)), R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1)))
            ' Moving negative results into [0, 2π) keeps the printed direction between 0° and 180°
            ' after halving. Example: Qxx=Qyy=2, Qxy=1 gives Atan2(2,0)=π/2, printed as 45.0.
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * Pi
            ' The X column here is one character narrower than in the known-point table, so the
            ' padding bases are 9 and 8 instead of 10 and 9.
            If diem(i).X >= 0 Then xau1 = Space(9 - Len(Str(Fix(diem(i).X))))
            If diem(i).X < 0 Then xau1 = Space(8 - Len(Str(Fix(diem(i).X))))
            If diem(i).Y >= 0 Then xau2 = Space(10 - Len(Str(Fix(diem(i).Y))))
            If diem(i).Y < 0 Then xau2 = Space(9 - Len(Str(Fix(diem(i).Y))))
            PrintLine(2, " | " & i + 1 & Space(4 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & xau1 & Format(diem(i).X, "0.000") & "|" & xau2 & Format(diem(i).Y, "0.000") & "|" & Format(mo * Sqrt(R(2 * i + ir(2 * i))), "0.000") & "|" & Format(mo * Sqrt(R(2 * i + 1 + ir(2 * i + 1))), "0.000") & "|" & Format(mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), "0.000") & "|" & Format(Major(i), "0.000") & "|" & Format(Minor(i), "0.000") & "|" & Format(180 / Pi / 2 * MajorAngle(i), "00.0") & "|")
        Next i
        PrintLine(2, " *===========================================================================*" & vbCrLf)
        ProgressBar1.Value = 57
        If ngoc <> 0 Then
            PrintLine(2, "                         B¶ng TrÞ B×nh Sai Gãc ")
            PrintLine(2, "                      ----------******-----------")
            PrintLine(2, "   #=====o==========================o=============o========o=============#")
            PrintLine(2, "   | Sè  |     KÝ   HiÖu   Gãc      |   TrÞ  §o   |Sè H.C  | TrÞ B×nh Sai|")
            PrintLine(2, "   | TT  |  Tr¸i  |  Gi÷a  |  Ph¶i  | o   '    " & Chr(34) & "  |   " & Chr(34) & "    | o   '   " & Chr(34) & "   |")
            PrintLine(2, "   |=====+========+========+========+=============+========+=============|")
            For i = 0 To ngoc - 1
                ' The measured angle is converted from radians to degrees and split by truncation.
                ' The adjusted value adds V(i), which is in seconds, divided by 3600. Example:
                ' 45.5° with V=+3.6 gives 45° 30′ 00.00″ measured and 45° 30′ 03.60″ adjusted.
                deg = goc(i).rad * 180 / Pi : de = Fix(deg) : mi = Fix((deg - de) * 60) : se = ((deg - de) * 60 - mi) * 60
                deg = deg + V(i) / 3600 : de1 = Fix(deg) : mi1 = Fix((deg - de1) * 60) : se1 = ((deg - de1) * 60 - mi1) * 60
                ' Str length 2, 3 or 4 means 1, 2 or 3 degree digits. The prefixes " 0", " " and
                ' "" give a three-character field: " 05", " 45", "145".
                If Len(Str(de)) = 2 Then xau = " 0"
                If Len(Str(de)) = 3 Then xau = " "
                If Len(Str(de)) = 4 Then xau = ""
                If Len(Str(de1)) = 2 Then xau1 = " 0"
                If Len(Str(de1)) = 3 Then xau1 = " "
                If Len(Str(de1)) = 4 Then xau1 = ""
                ' Positive corrections get an explicit "+", and negative ones rely on the "-" from
                ' Format.
                If V(i) > 0 Then xau2 = Space(4 - Len(Str(Fix(V(i))))) & "+"
                If V(i) < 0 Then xau2 = Space(4 - Len(Str(Fix(V(i)))))
                ' Any correction that rounds to 0.00 gets a blank sign, overriding the two cases
                ' above. This also covers an exact zero, which neither of them matches.
                If CDbl(Format(V(i), "0.00")) = 0 Then xau2 = Space(4 - Len(Str(Fix(V(i))))) & " "
                ' goc(i).it, ig and ip index diem for the left, middle and right points of the
                ' angle.
                PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem(goc(i).it).Ten & Space(Math.Max(0, 8 - Len(diem(goc(i).it).Ten))) & "|" & diem(goc(i).ig).Ten & Space(Math.Max(0, 8 - Len(diem(goc(i).ig).Ten))) & "|" & diem(goc(i).ip).Ten & Space(Math.Max(0, 8 - Len(diem(goc(i).ip).Ten))) & "|" & xau & de & " " & Format(mi, "00") & " " & Format(se, "00.00") & " |" & xau2 & Format(V(i), "0.00") & " |" & xau1 & de1 & " " & Format(mi1, "00") & " " & Format(se1, "00.00") & " |")
            Next i
            PrintLine(2, "   #=====================================================================#" & vbCrLf)
        End If
        ProgressBar1.Value = 60
        ' Checked layout: canh(i).s holds the reduced length. The measured column recovers the raw
        ' value as s − ds1 − ds2, then shows the ellipsoid correction ds1 and the projection
        ' correction ds2 separately.
        If ncanh <> 0 And Check1.CheckState = CheckState.Checked Then
            PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
            PrintLine(2, "                      ----------*********--------- ")
            PrintLine(2, "   #=========================================================================#")
            PrintLine(2, "   |  S  | KÝ hiÖu c¹nh ®o |ChiÒu dµi |  Sè  c¶i chÝnh  | Sè H.C  |TrÞ B.Sai |")
            ' The projection-correction header reads GAUSS only for that exact combo text. Any
            ' other text gets the UTM header.
            If CboPhepchieu.Text = "GAUSS" Then
                PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  Gauss |  C¹nh   |  C¹nh    |")
            Else
                PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  UTM   |  C¹nh   |  C¹nh    |")
            End If
            PrintLine(2, "   |  T  |  ®Çu   |  cuèi  |  ( m )   | ( m )  | ( m )  |  ( m )  |  ( m )   |")
            PrintLine(2, "   |=====+========+========+==========+========+========+=========+==========|")
            For i = 0 To ncanh - 1
                id = canh(i).id : ic = canh(i).ic
                xau = Space(6 - Len(Str(Fix(canh(i).s))))
                ' Distance corrections follow the ngoc angle corrections in V, so distance i uses
                ' V(i+ngoc).
                xau1 = Space(6 - Len(Str(Fix(canh(i).s + V(i + ngoc)))))
                If ds1(i) > 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i))))) & "+"
                If ds1(i) < 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i)))))
                If CDbl(Format(ds1(i), "0.000")) = 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i))))) & " "
                If V(i + ngoc) > 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
                If V(i + ngoc) < 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc)))))
                If CDbl(Format(V(i + ngoc), "0.000")) = 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
                If ds2(i) > 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i))))) & "+"
                If ds2(i) < 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i)))))
                If CDbl(Format(ds2(i), "0.000")) = 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i))))) & " "
                PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & diem(id).Ten & Space(Math.Max(0, 8 - Len(diem(id).Ten))) & "|" & diem(ic).Ten & Space(Math.Max(0, 8 - Len(diem(ic).Ten))) & "|" & xau & Format(canh(i).s - ds1(i) - ds2(i), "0.000") & " | " & xau2 & Format(ds1(i), "0.000") & " |" & xau4 & Format(ds2(i), "0.000") & " |" & xau3 & Format(V(i + ngoc), "0.000") & " |" & xau1 & Format(canh(i).s + V(i + ngoc), "0.000") & " |")
            Next i
            PrintLine(2, "   *=========================================================================*" & vbCrLf)
        End If
        ' Unchecked layout: canh(i).s is printed directly as the measured length, with no
        ' reduction columns.
        If ncanh <> 0 And Check1.CheckState = CheckState.Unchecked Then
            PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
            PrintLine(2, "                      ----------*********--------- ")
            PrintLine(2, "   #================================================================#")
            PrintLine(2, "   |  S  |   KÝ HiÖu C¹nh §o    |ChiÒu dµi ®o| Sè H.C  |TrÞ B×nh Sai|")
            PrintLine(2, "   | T T |   §Çu    |   Cuèi    |    ( m )   |  ( m )  |    ( m )   |")
            PrintLine(2, "   |=====+==========+===========+============+=========+============|")
            For i = 0 To ncanh - 1
                id = canh(i).id : ic = canh(i).ic
                xau = Space(8 - Len(Str(Fix(canh(i).s))))
                xau1 = Space(8 - Len(Str(Fix(canh(i).s + V(i + ngoc)))))
                If V(i + ngoc) > 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
                If V(i + ngoc) < 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc)))))
                If CDbl(Format(V(i + ngoc), "0.000")) = 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
                PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " & diem(id).Ten & Space(Math.Max(0, 8 - Len(diem(id).Ten))) & " | " & diem(ic).Ten & Space(Math.Max(0, 8 - Len(diem(ic).Ten))) & "  |" & xau & Format(canh(i).s, "0.000") & " |" & xau2 & Format(V(i + ngoc), "0.000") & " |" & xau1 & Format(canh(i).s + V(i + ngoc), "0.000") & " |")
            Next i
            PrintLine(2, "   *================================================================*" & vbCrLf)
        End If
        ProgressBar1.Value = 62
        PrintLine(2, "                        B¶ng T" & ChrW(173) & "¬ng Hç VÞ TrÝ §iÓm")
        PrintLine(2, vbTab & vbTab & vbTab & "----------*****----------")
        PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o")
        PrintLine(2, "  |  §iÓm  |  §iÓm  | ChiÒu Dµi |   mS  |         |  Ph" & ChrW(173) & "¬ng VÞ | ma  |M(th)|")
        PrintLine(2, "  |        |        |-----------+-------|  mS/S   |------------+-----+-----|")
        PrintLine(2, "  |  §Çu   |  Cuèi  |    (m)    |  (m)  |         | o  '   " & Chr(34) & "   |  " & Chr(34) & "  | (m) |")
        PrintLine(2, "  |========+========+===========+=======+=========+============+=====+=====|")
        ' min starts very large so the first pair's ratio always replaces it. max1 and max2 start
        ' at zero for the same reason.
        min = 999999999999999 : max1 = 0 : max2 = 0 : stb = 0 : dem = 0
        DoHinhLuoi()
        ProgressBar1.Value = 64
        ' Only dohinh entries 1 to ndohinh with ma = 0 are reported. The list is read right after
        ' DoHinhLuoi runs.
        For i = 1 To ndohinh
            If dohinh(i).ma = 0 Then
                ' The row then reads the shared s, fs, Fa and de/mi/se, so this call must leave
                ' them set for the pair id–ic. The length column prints √s, so s holds a squared
                ' length.
                tuongho(dohinh(i).id, dohinh(i).ic)
                dem = dem + 1
                xau = Len(Str(Fix(Sqrt(s))))
                ' The relative error 1/T uses T = √s/(mo·√fs), rounded to hundreds by printing
                ' Round(T/100) followed by "00". Example: 1000 m with mS = 0.005 m gives T =
                ' 200000, printed as 1/200000.
                xau1 = Len(Str(Round(Sqrt(s) / (mo * Sqrt(fs)) / 100, 0)))
                ' Degree padding here uses spaces instead of a leading zero.
                If Len(Str(de)) = 2 Then xau2 = "  "
                If Len(Str(de)) = 3 Then xau2 = " "
                If Len(Str(de)) = 4 Then xau2 = ""
                ' M(th) = mo·√(fs + Fa·s/ro²) adds the length variance to the azimuth variance
                ' scaled by the squared length.
                PrintLine(2, "  |" & diem(dohinh(i).id).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).id).Ten))) & "|" & diem(dohinh(i).ic).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).ic).Ten))) & "|" & Space(7 - xau) & Format(Sqrt(s), "0.000") & " | " & Format(mo * Sqrt(fs), "0.000") & " |1/" & Space(6 - xau1) & Round(Sqrt(s) / (mo * Sqrt(fs)) / 100, 0) & "00|" & xau2 & de & " " & Format(mi, "00") & " " & Format(se, "00.00") & "|" & Format(mo * Sqrt(Fa), "00.00") & "|" & Format(mo * Sqrt(fs + Fa * s / ro / ro), "0.000") & "|")
                ' These three checks track the weakest pairs: the smallest length ratio (d1,c1),
                ' the largest azimuth error (d2,c2) and the largest mutual error (d3,c3).
                If min > Sqrt(s) / (mo * Sqrt(fs)) Then min = Sqrt(s) / (mo * Sqrt(fs)) : d1 = dohinh(i).id : c1 = dohinh(i).ic
                If max1 < mo * Sqrt(Fa) Then max1 = mo * Sqrt(Fa) : d2 = dohinh(i).id : c2 = dohinh(i).ic
                If max2 < mo * Sqrt(fs + (Fa * s / (ro ^ 2))) Then max2 = mo * Sqrt(fs + (Fa * s / (ro ^ 2))) : d3 = dohinh(i).id : c3 = dohinh(i).ic
            End If
        Next
        stb = stb / dem
        PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o" & vbCrLf)
        PrintLine(2, vbTab & vbTab & vbTab & "KÕt Qña §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, vbTab & vbTab & vbTab & " -----------*******-----------")
        PrintLine(2, vbTab & "1 . Sai sè trung ph" & ChrW(173) & "¬ng träng sè ®¬n vÞ . " & vbCrLf & vbCrLf & vbTab & vbTab & " mo = " & Format(mo, "0.000") & vbCrLf)
        ' imax comes from the new-point loop earlier in this method.
        PrintLine(2, vbTab & "2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(imax).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & " mp = " & Format(max, "0.000") & "(m)." & vbCrLf)
        ' The weakest ratio is rounded to hundreds the same way as in the table rows.
        PrintLine(2, vbTab & "3 . Sai sè trung ph" & ChrW(173) & "¬ng t" & ChrW(173) & "¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "mS/S = 1/ " & Round(min / 100, 0) & "00" & vbCrLf)
        PrintLine(2, vbTab & "4 . Sai sè trung ph" & ChrW(173) & "¬ng ph" & ChrW(173) & "¬ng vÞ c¹nh yÕu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "ma = " & Format(max1, "0.00") & Chr(34) & vbCrLf)
        PrintLine(2, vbTab & "5 . Sai sè trung ph" & ChrW(173) & "¬ng t" & ChrW(173) & "¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")" & vbCrLf & vbCrLf & vbTab & vbTab & "M(th) = " & Format(max2, "0.000") & "(m)." & vbCrLf)
        PrintLine(2, vbTab & "---------------------------------------------------------" & vbCrLf)
        ' Str gives " 5" (length 2) for a single-digit day or month, so a "0" is prefixed to make
        ' two digits.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Month(Today))) = 3 Then xau2 = ""
        ' The extra vbCrLf argument adds a line break after the text.
        PrintLine(2, "                               Ngµy " & xau1 & DateAndTime.Day(Today) & " Th¸ng " & xau2 & Month(Today) & " N¨m " & Year(Today), vbCrLf)
        PrintLine(2, "        Ng" & ChrW(173) & "êi  thùc  hiÖn   ®o :........................", vbCrLf)
        PrintLine(2, "        Ng" & ChrW(173) & "êi tÝnh to¸n ghi sæ :........................", vbCrLf)
        ' Version major and minor numbers come from the running assembly's information.
        PrintLine(2, "        KÕt qu¶ ®" & ChrW(173) & "îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
        ' Exit Sub skips the handler after a successful write.
        Exit Sub
1300:   MsgBox("Sai số quá to không hợp lệ, đề nghị kiểm tra lại tệp số liệu." & Chr(13), MsgBoxStyle.Critical, "Thông báo lỗi")
        ' Closing file number 2 here frees it for the next run even after a failure.
        FileClose(2)
        ' Coloi is set to True so the rest of the form can detect that the report failed.
        Coloi = True
    End Sub
End Class
