' Writes the network's adjustment results to a fixed-width text report using file number 2. The
' report has, in order, a summary of counts and a priori errors and a table of known points read
' from BangNhapdiemgoc. Then come adjusted coordinates with error ellipses, coordinate shifts with
' a stability label, adjusted angles and sides when present, a relative-position table over point
' pairs, the weakest values, and a dated footer. All figures come from class state (mo, R, ir, X,
' V, diem, goc, canh, ds1, ds2), which must already hold the adjustment results. ProgressBar1
' advances from 50 to 95 as the sections are written.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form
#Region "Ghi ket qua ra file text"
    ''' <summary>
    ''' The sections are written in a fixed order. iMax is set in the ellipse table, and d1 to c3,
    ''' min, max1 and max2 are set in the pair table; the summary after them reads all of these, so
    ''' it must stay last.
    ''' </summary>
    Private Sub GhiKetQuaRaTepText()
        ' A report file that cannot be opened shows the error text and sets Coloi. After that, any
        ' runtime error skips only the failing statement. Writing continues, and FileClose still
        ' runs at the end.
        On Error Resume Next
        ' Output mode creates or overwrites the report file in Documents\CalviMex, where the "Text"
        ' choice of Command1_Click loads it. File number 2 must not be open anywhere else.
        FileOpen(2, System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDNgang.kq", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation) : Coloi = True : Exit Sub
        PrintLine(2, "                KÕt Qu¶ §¸nh Gi¸ §é æn §Þnh Mèc C¬ Së MÆt B»ng ")
        ' Centres the network name on column 38: a name of 10 characters gets 38 - 5 = 33 leading
        ' spaces. A name longer than 77 characters makes the count negative, and under On Error
        ' Resume Next the line is then skipped.
        PrintLine(2, Space(38 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                   ------------------oOo------------------")
        PrintLine(2, "                        ChØ Tiªu Kü ThuËt Cña L­íi")
        PrintLine(2, "                        --------------------------")
        PrintLine(2, "                        1 . Tæng sè ®iÓm      : " & sdm + sdg)
        PrintLine(2, "                        2 . Sè ®iÓm khëi tÝnh : " & sdg)
        PrintLine(2, "                        3 . Sè ®iÓm míi lËp   : " & sdm)
        PrintLine(2, "                        4 . Sè l­îng gãc ®o   : " & ngoc)
        PrintLine(2, "                        5 . Sè l­îng c¹nh ®o  : " & ncanh)
        ' With no azimuths only the count is printed; otherwise ma is appended with a seconds
        ' mark.
        If npvi = 0 Then PrintLine(2, "                        6 . Sè ph­¬ng vÞ ®o    : " & npvi)
        If npvi <> 0 Then PrintLine(2, "                        6 . Sè ph­¬ng vÞ ®o   : " & npvi & ", ma=" & ma & """")
        ' Item numbers shift with the data: when angles exist the angle error is item 7 and sides
        ' are item 8, and with sides only the side error takes item 7.
        If ngoc <> 0 Then PrintLine(2, "                        7 . Sai sè ®o gãc     : mb=" & mb & """")
        If ncanh <> 0 And ngoc = 0 Then PrintLine(2, "                        7 . Sai sè ®o c¹nh    : a=" & msa & ",b=" & msb)
        If ncanh <> 0 And ngoc = 0 Then PrintLine(2, "                          " & CboSSCanh.Text & vbNewLine)
        If ncanh <> 0 And ngoc <> 0 Then PrintLine(2, "                        8 . Sai sè ®o c¹nh    : a=" & msa & ",b=" & msb)
        If ncanh <> 0 And ngoc <> 0 Then PrintLine(2, "                          " & CboSSCanh.Text & vbNewLine)
        ' The projection-height lines appear only when Check1 is checked and there are sides;
        ' Check1 also selects which side table is written further down.
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then PrintLine(2, "                        9 . §é cao mÆt chiÕu: Ho=" & txtHo.Text & " (m)")
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then PrintLine(2, "                            PhÐp chiÕu " & CboPhepchieu.Text & vbNewLine)
        PrintLine(2, "                           To¹  §é  §iÓm  Khëi TÝnh ")
        PrintLine(2, "                             --------*****------- ")
        PrintLine(2, "               #=================================================#")
        PrintLine(2, "               |  S  |   Tªn   |         To¹   §é   §iÓm         |")
        PrintLine(2, "               |  T  |         |----------------o----------------|")
        PrintLine(2, "               |  T  |   §iÓm  |      X(m)      |       Y(m)     |")
        PrintLine(2, "               |=====+=========+================+================|")

        ' Rows 0 to sdg - 1 of the grid are the known points: cell 0 is the name, cells 1 and 2
        ' are X and Y, read with Val so blank or non-numeric text becomes 0.
        For i = 0 To sdg - 1
            xi = Val(Me.BangNhapdiemgoc.Rows.Item(CInt(i)).Cells.Item(1).Value)
            yi = Val(Me.BangNhapdiemgoc.Rows.Item(CInt(i)).Cells.Item(2).Value)
            ' Str gives a leading space for non-negative numbers and a minus sign for negative
            ' ones, so its length is digit count + 1 either way. The negative branch pads one
            ' space less to make room for the printed minus. Example: X = 2345678.1234 gives Str
            ' length 8 and 3 spaces, for a 15-character cell. A nonzero fifth decimal from
            ' "#0.0000#" widens it by one.
            If xi >= 0 Then xau1 = Space(11 - Len(Str(Fix(xi))))
            If xi < 0 Then xau1 = Space(10 - Len(Str(Fix(xi))))
            If yi >= 0 Then xau2 = Space(11 - Len(Str(Fix(yi))))
            If yi < 0 Then xau2 = Space(10 - Len(Str(Fix(yi))))
            ' Math.Max keeps the padding at zero for names over 8 characters, so long names are
            ' printed whole and push the rest of the row right.
            xau3 = Space(Math.Max(0, 8 - Len(Me.BangNhapdiemgoc.Rows.Item(CInt(i)).Cells.Item(0).Value)))
            PrintLine(2, "               | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " & Me.BangNhapdiemgoc.Rows.Item(CInt(i)).Cells.Item(0).Value & xau3 & "|" & xau1 & Format(xi, "#0.0000#") & " |" & xau2 & Format(yi, "#0.0000#") & " |")
        Next
        PrintLine(2, "               *=================================================*" & vbNewLine)
        PrintLine(2, "         B¶ng To¹ §é C¸c §iÓm, Sai Sè VÞ TrÝ §iÓm Vµ ELIP Sai Sè.")
        PrintLine(2, "         ---------------------*************---------------------")
        PrintLine(2, " #===========================================================================#")
        PrintLine(2, " | S  |  Tªn   |     To¹   §é   §iÓm      |SaiSè VÞ TrÝ §iÓm|  ELIP Sai Sè   |")
        PrintLine(2, " | T  |        |------------o-------------+-------(cm)------+---(cm)----o----|")
        PrintLine(2, " | T  |  §iÓm  |    X(m)    |    Y(m)     | Mx  | My  | Mp  |  A  |  B  |F(o)|")
        PrintLine(2, " |====+========+============+=============+=====+=====+=====+=====+=====+====|")
        ' max and iMax track the point with the largest position error Mp = mo * sqrt(Qxx + Qyy);
        ' the summary prints that point's name.
        max = 0
        For i = 0 To nd - 1
            ' R is read as a packed matrix: the element at row r and column c is R(c + ir(r)).
            ' Here R(2i + ir(2i)) is Qxx of point i, R(2i+1 + ir(2i+1)) is Qyy, and R(2i +
            ' ir(2i+1)) is Qxy.
            If max < mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) Then
                max = mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)))
                iMax = i
            End If
            ' Semi-axes are mo times the square roots of the eigenvalues of the 2x2 cofactor
            ' block: sqrt((Qxx + Qyy ± sqrt((Qxx - Qyy)² + 4Qxy²)) / 2). Example: mo = 1, Qxx = 3,
            ' Qyy = 1, Qxy = 0 gives A = sqrt(3) and B = 1.
            Major(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) + Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / (Math.Sqrt(2))
            Minor(i) = mo * Math.Sqrt((R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) - Math.Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1))))) / (Math.Sqrt(2))
            ' atan2 gives twice the major-axis direction, shifted into [0, 2π). The row prints
            ' 90/π times it, which halves it into degrees from 0 to under 180. Example: Qxy = 0
            ' with Qyy > Qxx gives π, printed as 90.0.
            MajorAngle(i) = Math.Atan2(2 * R(2 * i + ir(2 * i + 1)), R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1)))
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * pi
            ' Same sign-aware padding as the known-point table, giving 12-character X cells and
            ' 13-character Y cells with three decimals.
            If diem(CInt(i)).X >= 0 Then xau1 = Space(9 - Len(Str(Fix(diem(CInt(i)).X))))
            If diem(CInt(i)).X < 0 Then xau1 = Space(8 - Len(Str(Fix(diem(CInt(i)).X))))
            If diem(CInt(i)).Y >= 0 Then xau2 = Space(10 - Len(Str(Fix(diem(CInt(i)).Y))))
            If diem(CInt(i)).Y < 0 Then xau2 = Space(9 - Len(Str(Fix(diem(CInt(i)).Y))))
            ' Mx, My, Mp and the ellipse axes are multiplied by 100, so they print in centimetres
            ' while coordinates stay in metres.
            PrintLine(2, " | " & CStr(i + 1) & Space(4 - Len(Str(i + 1))) & "|" & diem(CInt(i)).Ten & Space(Math.Max(0, 8 - Len(diem(CInt(i)).Ten))) & "|" & xau1 & VB6.Format(diem(CInt(i)).X, "0.000") & "|" & xau2 & VB6.Format(diem(CInt(i)).Y, "0.000") & "| " & VB6.Format(100 * mo * Math.Sqrt(R(2 * i + ir(2 * i))), "0.00") & "| " & VB6.Format(100 * mo * Math.Sqrt(R(2 * i + 1 + ir(2 * i + 1))), "0.00") & "| " & VB6.Format(100 * mo * Math.Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), "0.00") & "| " & VB6.Format(100 * Major(i), "0.00") & "| " & VB6.Format(100 * Minor(i), "0.00") & "|" & VB6.Format(90 / pi * MajorAngle(i), "00.0") & "|")
        Next
        PrintLine(2, " *===========================================================================*" & vbNewLine)
        PrintLine(2, "                         §¸nh Gi¸ §é LÖch To¹ §é §iÓm ")
        PrintLine(2, "                             --------*****------- ")
        PrintLine(2, "       #==============================================================#")
        PrintLine(2, "       |  S  |   Tªn   |    §é  LÖch  To¹  §é  §iÓm     |             |")
        PrintLine(2, "       |  T  |         |----------o----------o----------|  §¸nh gi¸   |")
        PrintLine(2, "       |  T  |  §iÓm   |  Qx(mm)  |  Qy(mm)  |  Q(mm)   |             |")
        PrintLine(2, "       |=====+=========+==========+==========+==========+=============|")
        ' Only points sdm to nd - 1 are listed, numbered from 1 by subtracting sdm. X(2i) and
        ' X(2i+1) are the point's coordinate shifts in metres, printed in millimetres.
        For i = sdm To nd - 1
            ' A ma value of exactly 1 gives the first label; any other value gives the second.
            If diem(CInt(i)).ma = 1 Then dong = "   æn ®Þnh   "
            If diem(CInt(i)).ma <> 1 Then dong = "Kh«ng æn ®Þnh"
            If 1000 * X(2 * i) >= 0 Then xau1 = Space(6 - Len(Str(Fix(1000 * X(2 * i)))))
            If 1000 * X(2 * i) < 0 Then xau1 = Space(5 - Len(Str(Fix(1000 * X(2 * i)))))
            If 1000 * X(2 * i + 1) >= 0 Then xau2 = Space(6 - Len(Str(Fix(1000 * X(2 * i + 1)))))
            If 1000 * X(2 * i + 1) < 0 Then xau2 = Space(5 - Len(Str(Fix(1000 * X(2 * i + 1)))))
            ' Horizontal shift length from its two components: shifts of 0.003 m and 0.004 m give
            ' 5.00 mm.
            s = Math.Sqrt(X(2 * i) * X(2 * i) + X(2 * i + 1) * X(2 * i + 1))
            xau3 = Space(6 - Len(Str(Fix(1000 * s))))
            PrintLine(2, "       | " & CStr(i + 1 - sdm) & Space(5 - Len(Str(i + 1))) & "| " & diem(CInt(i)).Ten & Space(Math.Max(0, 8 - Len(diem(CInt(i)).Ten))) & "|" & xau1 & VB6.Format(1000 * X(2 * i), "0.00") & "  |" & xau2 & VB6.Format(1000 * X(2 * i + 1), "0.00") & "  |" & xau3 & VB6.Format(1000 * s, "0.00") & "  |" & dong & "|")
        Next
        PrintLine(2, "       *==============================================================*" & vbNewLine)
        ' The progress bar jumps to fixed values between sections; the pair table below moves it
        ' in eighths.
        ProgressBar1.Value = 50
        If ngoc <> 0 Then
            PrintLine(2, "                         B¶ng TrÞ B×nh Sai Gãc ")
            PrintLine(2, "                      ----------******-----------")
            PrintLine(2, "   #=====o==========================o=============o========o=============#")
            PrintLine(2, "   | Sè  |     KÝ   HiÖu   Gãc      |   TrÞ  §o   |Sè H.C  | TrÞ B×nh Sai|")
            PrintLine(2, "   | TT  |  Tr¸i  |  Gi÷a  |  Ph¶i  | o   '    " & Chr(34) & "  |   " & Chr(34) & "    | o   '   " & Chr(34) & "   |")
            PrintLine(2, "   |=====+========+========+========+=============+========+=============|")
            For i = 0 To ngoc - 1
                ' Splits each measured angle from radians into whole degrees, minutes and seconds.
                ' It then adds the correction V(i), which is in seconds, by dividing it by 3600.
                ' Example: 45.5° is 45 30 00.00, and V = +2.5 gives 45 30 02.50.
                deg = goc(CInt(i)).rad * 180 / pi
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                deg = deg + V(CInt(i)) / 3600
                de1 = Fix(deg)
                mi1 = Fix((deg - de1) * 60)
                se1 = ((deg - de1) * 60 - mi1) * 60
                ' Str(de) has a leading space, so length 2 means one digit. Padding gives every
                ' degree field three characters: 5 becomes " 05" and 45 becomes " 45".
                If Len(Str(de)) = 2 Then Xau = " 0"
                If Len(Str(de)) = 3 Then Xau = " "
                If Len(Str(de)) = 4 Then Xau = ""
                If Len(Str(de1)) = 2 Then xau1 = " 0"
                If Len(Str(de1)) = 3 Then xau1 = " "
                If Len(Str(de1)) = 4 Then xau1 = ""
                ' Positive corrections get an explicit "+" and negative ones keep their own "-". A
                ' correction that formats to zero at two decimals gets a space instead of a sign.
                If V(CInt(i)) > 0 Then xau2 = Space(4 - Len(Str(Fix(V(CInt(i)))))) & "+"
                If V(CInt(i)) < 0 Then xau2 = Space(4 - Len(Str(Fix(V(CInt(i))))))
                If VB6.Format(V(CInt(i)), "0.00") = 0 Then xau2 = Space(4 - Len(Str(Fix(V(CInt(i)))))) & " "
                PrintLine(2, "   | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "|" & goc(CInt(i)).dt & Space(Math.Max(0, 8 - Len(goc(CInt(i)).dt))) & "|" & goc(CInt(i)).dg & Space(Math.Max(0, 8 - Len(goc(CInt(i)).dg))) & "|" & goc(CInt(i)).dp & Space(Math.Max(0, 8 - Len(goc(CInt(i)).dp))) & "|" & Xau & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & " |" & xau2 & VB6.Format(V(CInt(i)), "0.00") & " |" & xau1 & de1 & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, "00.00") & " |")
            Next
            PrintLine(2, "   #=====================================================================#" & vbNewLine)
        End If
        ProgressBar1.Value = 55
        ' The checked variant shows the measured length together with the reductions ds1 and ds2.
        ' In V, side corrections follow the ngoc angle corrections, hence the index i + ngoc.
        If ncanh <> 0 And Check1.CheckState = CheckState.Checked Then
            PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
            PrintLine(2, "                      ----------*********--------- ")
            PrintLine(2, "   #=========================================================================#")
            PrintLine(2, "   |  S  | KÝ hiÖu c¹nh ®o |ChiÒu dµi |  Sè  c¶i chÝnh  | Sè H.C  |TrÞ B.Sai |")
            ' Only the exact text "GAUSS" selects the Gauss header; any other projection text gets
            ' the UTM header.
            If CboPhepchieu.Text = "GAUSS" Then PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  Gauss |  C¹nh   |  C¹nh    |") Else PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  UTM   |  C¹nh   |  C¹nh    |")
            PrintLine(2, "   |  T  |  ®Çu   |  cuèi  |  ( m )   | ( m )  | ( m )  |  ( m )  |  ( m )   |")
            PrintLine(2, "   |=====+========+========+==========+========+========+=========|==========|")
            For i = 0 To ncanh - 1
                ' dc runs with the side's two endpoint names before ds1(i) and ds2(i) are
                ' formatted into this row.
                dc(canh(CInt(i)).dd, canh(CInt(i)).dc)
                Xau = Space(6 - Len(Str(Fix(canh(CInt(i)).s))))
                xau1 = Space(6 - Len(Str(Fix(canh(CInt(i)).s + V(i + ngoc)))))
                If ds1(i) > 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i))))) & "+"
                If ds1(i) < 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i)))))
                If VB6.Format(ds1(i), "0.000") = 0 Then xau2 = Space(2 - Len(Str(Fix(ds1(i))))) & " "
                If V(i + ngoc) > 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
                If V(i + ngoc) < 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc)))))
                If VB6.Format(V(i + ngoc), "0.000") = 0 Then xau3 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
                If ds2(i) > 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i))))) & "+"
                If ds2(i) < 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i)))))
                If VB6.Format(ds2(i), "0.000") = 0 Then xau4 = Space(3 - Len(Str(Fix(ds2(i))))) & " "
                ' canh(i).s already includes both reductions, so the measured column prints s -
                ' ds1 - ds2 and the adjusted column prints s + V. Example: s = 1000.000, ds1 =
                ' -0.012, ds2 = 0.150 prints 999.862 measured.
                PrintLine(2, "   | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "|" & canh(CInt(i)).dd & Space(Math.Max(0, 8 - Len(canh(CInt(i)).dd))) & "|" & canh(CInt(i)).dc & Space(Math.Max(0, 8 - Len(canh(CInt(i)).dc))) & "|" & Xau & VB6.Format(canh(CInt(i)).s - ds1(i) - ds2(i), "0.000") & " | " & xau2 & VB6.Format(ds1(i), "0.000") & " |" & xau4 & VB6.Format(ds2(i), "0.000") & " |" & xau3 & VB6.Format(V(CInt(i + ngoc)), "0.000") & " |" & xau1 & VB6.Format(canh(CInt(i)).s + V(CInt(i + ngoc)), "0.000") & " |")
            Next
            PrintLine(2, "   *=========================================================================*" & vbNewLine)
        End If
        ' Without projection the table shows only the measured length, its correction and the
        ' adjusted length, in wider columns.
        If ncanh <> 0 And Check1.CheckState = CheckState.Unchecked Then
            PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
            PrintLine(2, "                      ----------*********--------- ")
            PrintLine(2, "   #================================================================#")
            PrintLine(2, "   |  S  |   KÝ HiÖu C¹nh §o    |ChiÒu dµi ®o| Sè H.C  |TrÞ B×nh Sai|")
            PrintLine(2, "   | T T |   §Çu    |   Cuèi    |    ( m )   |  ( m )  |    ( m )   |")
            PrintLine(2, "   |=====+==========+===========+============+=========+============|")
            For i = 0 To ncanh - 1
                Xau = Space(8 - Len(Str(Fix(canh(CInt(i)).s))))
                xau1 = Space(8 - Len(Str(Fix(canh(CInt(i)).s + V(i + ngoc)))))
                If V(i + ngoc) > 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
                If V(i + ngoc) < 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc)))))
                If VB6.Format(V(i + ngoc), "0.000") = 0 Then xau2 = Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
                PrintLine(2, "   | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "| " & canh(CInt(i)).dd & Space(Math.Max(0, 8 - Len(canh(CInt(i)).dd))) & " | " & canh(CInt(i)).dc & Space(Math.Max(0, 8 - Len(canh(CInt(i)).dc))) & "  |" & Xau & VB6.Format(canh(CInt(i)).s, "0.000") & " |" & xau2 & VB6.Format(V(i + ngoc), "0.000") & " |" & xau1 & VB6.Format(canh(CInt(i)).s + V(i + ngoc), "0.000") & " |")
            Next
            PrintLine(2, "   *================================================================*" & vbNewLine)
        End If
        ProgressBar1.Value = 60
        PrintLine(2, "                        B¶ng T­¬ng Hç VÞ TrÝ §iÓm")
        PrintLine(2, vbTab & vbTab & vbTab & "----------*****----------")
        PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o")
        PrintLine(2, "  |  §iÓm  |  §iÓm  | ChiÒu Dµi |   mS  |         |  Ph­¬ng VÞ | ma  |M(th)|")
        PrintLine(2, "  |        |        |-----------+-------|  mS/S   |------------+-----+-----|")
        PrintLine(2, "  |  §Çu   |  Cuèi  |    (m)    |  (m)  |         | o  '   " & Chr(34) & "   |  " & Chr(34) & "  | (m) |")
        PrintLine(2, "  |========+========+===========+=======+=========+============+=====+=====|")
        ' min starts very large so the first pair always replaces it. max1 and max2 start at zero,
        ' since the values they track are square roots and never negative.
        min = 999999999999999
        max1 = 0
        max2 = 0
        stb = 0
        dem = 0
        DoHinhLuoi()        'Tra ve ndohinh
        ' dohinh is read from index 1 to ndohinh. Each pass prints one pair row and updates the
        ' weakest-pair trackers.
        For i = 1 To ndohinh
            ' Progress thresholds are eighths of ndohinh cut down with Fix. For small counts
            ' several land on the same pass or on 0: with ndohinh = 4, pass 1 sets 70 then 75, and
            ' pass 3 ends at 95.
            If i = Fix(ndohinh / 8) Then ProgressBar1.Value = 65
            If i = Fix(ndohinh / 4) Then ProgressBar1.Value = 70
            If i = Fix(ndohinh * 3 / 8) Then ProgressBar1.Value = 75
            If i = Fix(ndohinh / 2) Then ProgressBar1.Value = 80
            If i = Fix(ndohinh * 5 / 8) Then ProgressBar1.Value = 85
            If i = Fix(ndohinh * 6 / 8) Then ProgressBar1.Value = 90
            If i = Fix(ndohinh * 7 / 8) Then ProgressBar1.Value = 95
            ' Each row is printed from s, fs, Fa, de, mi and se as they stand right after tuongho
            ' runs for this pair. The call must therefore come before any of them is read.
            tuongho(dohinh(CInt(i)).dd, dohinh(CInt(i)).dc)
            dem = dem + 1
            ' Xau and xau1 hold character counts rather than text; they are turned back into
            ' numbers in the Space widths of the row.
            Xau = Len(Str(Fix(Math.Sqrt(s))))
            ' The relative error S / mS is rounded to hundreds and printed with "00" appended.
            ' Example: S = 1500 m and mS = 0.010 m give 150000, which prints as 1/150000; a ratio
            ' of 12345 prints as 1/12300.
            xau1 = Len(Str(Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0)))
            If Len(Str(de)) = 2 Then xau2 = "  "
            If Len(Str(de)) = 3 Then xau2 = " "
            If Len(Str(de)) = 4 Then xau2 = ""
            ' s is squared here, since its square root is printed as the length. M(th) combines
            ' the length variance fs with the azimuth variance Fa, scaled by s / ro², under one
            ' square root.
            PrintLine(2, "  |" & diem(CInt(dohinh(CInt(i)).dd)).Ten & Space(Math.Max(0, 8 - Len(diem(CInt(dohinh(CInt(i)).dd)).Ten))) & "|" & diem(CInt(dohinh(CInt(i)).dc)).Ten & Space(Math.Max(0, 8 - Len(diem(CInt(dohinh(CInt(i)).dc)).Ten))) & "|" & Space(7 - Xau) & VB6.Format(Math.Sqrt(s), "0.000") & " | " & VB6.Format(mo * Math.Sqrt(fs), "0.000") & " |1/" & Space(6 - xau1) & Math.Round(Math.Sqrt(s) / (mo * Math.Sqrt(fs)) / 100, 0) & "00|" & xau2 & Fix(de) & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & "|" & VB6.Format(mo * Math.Sqrt(Fa), "00.00") & "|" & VB6.Format(mo * Math.Sqrt(fs + Fa * s / ro / ro), "0.000") & "|")
            ' The weakest relative length is the smallest S / mS ratio, so min looks for a minimum
            ' while the next two trackers look for maxima.
            If min > Math.Sqrt(s) / (mo * Math.Sqrt(fs)) Then
                min = Math.Sqrt(s) / (mo * Math.Sqrt(fs))
                d1 = dohinh(CInt(i)).dd
                c1 = dohinh(CInt(i)).dc
            End If
            If max1 < mo * Math.Sqrt(Fa) Then
                max1 = mo * Math.Sqrt(Fa)
                d2 = dohinh(CInt(i)).dd
                c2 = dohinh(CInt(i)).dc
            End If
            If max2 < mo * Math.Sqrt(fs + Fa * s / (ro * ro)) Then
                max2 = mo * Math.Sqrt(fs + Fa * s / (ro * ro))
                d3 = dohinh(CInt(i)).dd
                c3 = dohinh(CInt(i)).dc
            End If
        Next i
        ' dem counts the pairs written.
        stb = stb / dem
        PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o" & vbNewLine)
        PrintLine(2, vbTab & vbTab & vbTab & "KÕt Qña §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, vbTab & vbTab & vbTab & " -----------*******-----------")
        PrintLine(2, vbTab & "1 . Sai sè trung ph­¬ng träng sè ®¬n vÞ . " & vbNewLine & vbNewLine & vbTab & vbTab & " mo = " & VB6.Format(mo, "0.000") & vbNewLine)
        PrintLine(2, vbTab & "2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(CInt(iMax)).Ten) & ")" & vbNewLine & vbNewLine & vbTab & vbTab & " mp = " & VB6.Format(max, "0.000") & "(m)." & vbNewLine)
        ' The ratio is rounded to hundreds the same way as in the table rows.
        PrintLine(2, vbTab & "3 . Sai sè trung ph­¬ng t­¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(CInt(d1)).Ten) & "-*-" & RTrim(diem(CInt(c1)).Ten) & ")" & vbNewLine & vbNewLine & vbTab & vbTab & "mS/S = 1/ " & Math.Round(min / 100, 0) & "00" & vbNewLine)
        PrintLine(2, vbTab & "4 . Sai sè trung ph­¬ng ph­¬ng vÞ c¹nh yÕu : (" & RTrim(diem(CInt(d2)).Ten) & "-*-" & RTrim(diem(CInt(c2)).Ten) & ")" & vbNewLine & vbNewLine & vbTab & vbTab & "ma = " & VB6.Format(max1, "0.00") & Chr(34) & vbNewLine)
        PrintLine(2, vbTab & "5 . Sai sè trung ph­¬ng t­¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(CInt(d3)).Ten) & "-*-" & RTrim(diem(CInt(c3)).Ten) & ")" & vbNewLine & vbNewLine & vbTab & vbTab & "M(th) = " & VB6.Format(max2, "0.000") & "(m)." & vbNewLine)
        PrintLine(2, vbTab & "---------------------------------------------------------" & vbNewLine)
        ' Str adds a leading space, so a length of 2 means a single digit, and the day or month
        ' gets a leading zero: 5 prints as 05.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Month(Today))) = 3 Then xau2 = ""
        PrintLine(2, "                               Ngµy " & xau1 & DateAndTime.Day(Today) & " Th¸ng " & xau2 & Month(Today) & " N¨m " & Year(Today), vbNewLine)
        PrintLine(2, "        Ng­êi  thùc  hiÖn   ®o :........................", vbNewLine)
        PrintLine(2, "        Ng­êi tÝnh to¸n ghi sæ :........................", vbNewLine)
        ' Only the major and minor parts of the assembly version are printed.
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbNewLine)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        ' Closing file number 2 flushes the report to disk and frees the number for the next run.
        FileClose(2)
    End Sub
#End Region
End Class
