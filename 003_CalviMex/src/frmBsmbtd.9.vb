' Writes the results of a network adjustment to a fixed-width text report, KQBSMBTD.kq in the
' user's Documents folder under CalviMex. It reads values that other members of this form class
' leave in shared fields and arrays: counts, point and observation records, the cofactor array R
' with its offsets ir, the corrections X and residuals V, and mo. The tables are written in a
' fixed order: network figures, fixed points, point errors and ellipses, coordinate shifts,
' adjusted angles, adjusted edges, then point-pair accuracy and a summary. The helpers dc,
' DoHinhLuoi and tuongho are called mid-way to fill values before they are printed, and the
' progress bar advances from 50 to 95.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Partial Friend Class frmBsmbtd
    Inherits System.Windows.Forms.Form
#Region "Phần khai báo và một số dòng lệnh dùng chung cho tất cả các dạng bài toán"

    ''' <summary>
    ''' Builds the whole report through file unit 2. On success the unit is closed before Exit Sub;
    ''' any runtime error moves control to the handler at the end.
    ''' </summary>
    Private Sub GhiKetQuaRaTepText()
        'Ghi Kết quả ra tệp

        Dim min, max, max1, max2, stb As Double 'biến lưu giá tri nhỏ nhat cua trung phuong (theo sai số trung phương, trung phương vị trí điểm, cạnh yếu,và trung phương hai điểm yếu)
        Dim iMax As Short 'biếm lưu chỉ số điểm yếu nhất
        Dim xau1, xau2, xau3, xau4 As String 'Dùng cho việc xắp xếp dòng kết quả in ra tệp

        ' Counts the point pairs printed in the relative-accuracy table.
        Dim dem As Short
        ' Any failing statement, such as a bad index or a division by zero, jumps to
        ' GhiKetQua_Error, which shows a message and sets Coloi.
        On Error GoTo GhiKetQua_Error
        'Ghi kết quả ra tệp
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\KQBSMBTD.kq", OpenMode.Output)
        'Lưới khống chế
        PrintLine(2, "                    KÕt Qu¶ B×nh Sai L­íi MÆt B»ng Tù Do")
        ' Centres the network name on a 76-character line: a 20-character name gets 38 - 10 = 28
        ' leading spaces. A name longer than 77 characters makes the count negative, so Space
        ' raises and control passes to the error handler.
        PrintLine(2, VB.Space(38 - Fix(VB.Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                   ------------------oOo------------------")
        PrintLine(2, "                        ChØ Tiªu Kü ThuËt Cña L­íi")
        PrintLine(2, "                        --------------------------")
        'các chỉ tiêu của lưới

        PrintLine(2, "                        1 . Tæng sè ®iÓm      : " & (sdm + sdg))
        PrintLine(2, "                        2 . Sè ®iÓm khëi tÝnh : " & sdg)
        PrintLine(2, "                        3 . Sè ®iÓm míi lËp   : " & sdm)
        PrintLine(2, "                        4 . Sè l­îng gãc ®o   : " & ngoc)
        PrintLine(2, "                        5 . Sè l­îng c¹nh ®o  : " & ncanh)
        ' With no azimuths only the count is printed. Otherwise ma follows, and """" writes a
        ' single double-quote after it as the seconds mark.
        If npvi = 0 Then PrintLine(2, "                        6 . Sè ph­¬ng vÞ ®o    : " & npvi)
        If npvi <> 0 Then PrintLine(2, "                        6 . Sè ph­¬ng vÞ ®o   : " & npvi & ", ma=" & ma & """")
        If ngoc <> 0 Then PrintLine(2, "                        7 . Sai sè ®o gãc     : mb=" & mb & """")
        ' Item numbers shift with the observation types: when no angles were measured, the
        ' edge-error line takes number 7, and with angles it becomes 8 after the angle-error line.
        If ncanh <> 0 And ngoc = 0 Then PrintLine(2, "                        7 . Sai sè ®o c¹nh    : a=" & msa & ",b=" & msb)
        If ncanh <> 0 And ngoc = 0 Then PrintLine(2, "                          " & CboSSCanh.Text & vbCrLf)
        If ncanh <> 0 And ngoc <> 0 Then PrintLine(2, "                        8 . Sai sè ®o c¹nh    : a=" & msa & ",b=" & msb)
        If ncanh <> 0 And ngoc <> 0 Then PrintLine(2, "                          " & CboSSCanh.Text & vbCrLf)
        ' The projection-height and projection lines appear only when Check1 is ticked and edges
        ' exist, the same condition that later selects the wider edge table.
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then PrintLine(2, "                        9 . §é cao mÆt chiÕu: Ho=" & txtHo.Text & " (m)")
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then PrintLine(2, "                            PhÐp chiÕu " & CboPhepchieu.Text & vbCrLf)
        PrintLine(2, "                           To¹  §é  §iÓm  Khëi TÝnh ")
        PrintLine(2, "                             --------*****------- ")
        PrintLine(2, "               #=================================================#")
        PrintLine(2, "               |  S  |   Tªn   |         To¹   §é   §iÓm         |")
        PrintLine(2, "               |  T  |         |----------------o----------------|")
        PrintLine(2, "               |  T  |   §iÓm  |      X(m)      |       Y(m)     |")

        'ghi toạ độ điểm gèc lên file.
        PrintLine(2, "               |=====+=========+================+================|")
        ' Fixed points come straight from the input grid: column 0 is the name, and columns 1 and
        ' 2 are X and Y read with Val.
        For i = 0 To sdg - 1
            xi = Val(BangNhapdiemgoc.Rows(i).Cells(1).Value)
            yi = Val(BangNhapdiemgoc.Rows(i).Cells(2).Value)
            ' Pads X so the number ends at a fixed column. Str gives a non-negative value a
            ' leading space, so its length is digits + 1. For 1234.5 that is 5, giving 6 spaces
            ' before "1234.5000". For -12.3 it is 3, and the smaller base of 10 gives 7 spaces
            ' before "-12.3000", so both fill 15 characters.
            If xi >= 0 Then xau1 = VB.Space(11 - Len(Str(Fix(xi))))
            If xi < 0 Then xau1 = VB.Space(10 - Len(Str(Fix(xi))))
            If yi >= 0 Then xau2 = VB.Space(11 - Len(Str(Fix(yi))))
            If yi < 0 Then xau2 = VB.Space(10 - Len(Str(Fix(yi))))
            ' Math.Max stops a name longer than 8 characters from making Space negative; such a
            ' name just widens its row.
            xau3 = VB.Space(Math.Max(0, 8 - Len(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString)))
            ' The serial number is padded to 5 characters, using Str's extra leading space for the
            ' sign.
            PrintLine(2, "               | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " & BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString & xau3 & "|" & xau1 & VB6.Format(xi, "#0.0000#") & " |" & xau2 & VB6.Format(yi, "#0.0000#") & " |")
        Next i
        PrintLine(2, "               *=================================================*" & vbCrLf)

        'BANG TOA DO DIEM VA ELLIP SAI SO
        PrintLine(2, "         B¶ng To¹ §é C¸c §iÓm, Sai Sè VÞ TrÝ §iÓm Vµ ELIP Sai Sè.")
        PrintLine(2, "         ---------------------*************---------------------")

        PrintLine(2, " #===========================================================================#")
        PrintLine(2, " | S  |  Tªn   |     To¹   §é   §iÓm      |SaiSè VÞ TrÝ §iÓm|  ELIP Sai Sè   |")
        PrintLine(2, " | T  |        |------------o-------------+-------(cm)------+---(cm)----o----|")
        PrintLine(2, " | T  |  §iÓm  |    X(m)    |    Y(m)     | Mx  | My  | Mp  |  A  |  B  |F(o)|")
        PrintLine(2, " |====+========+============+=============+=====+=====+=====+=====+=====+====|")
        ' max and iMax track the point with the largest position error Mp; if every Mp is 0, iMax
        ' stays 0.
        max = 0
        'Vòng lặp tính toán sai số vị trí điểm và ellip sai số
        For i = 0 To nd - 1
            ' As used here, R(col + ir(row)) addresses the cofactor of row and col. Unknowns 2i
            ' and 2i+1 are the X and Y of point i, so the two terms are Qxx and Qyy, and Mp = mo *
            ' Sqrt(Qxx + Qyy).
            If max < mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) Then max = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))) : iMax = i
            'Xác định ellip sai số
            Major(i) = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) _
                                       + Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) _
                                       + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Sqrt(2)

            ' Major and Minor are mo times the square roots of the two eigenvalues of the 2x2
            ' cofactor block, (Qxx + Qyy ± Sqrt((Qxx - Qyy)^2 + 4Qxy^2)) / 2. For Qxx = 4, Qyy =
            ' 1, Qxy = 0 and mo = 1 this gives 2 and 1.
            Minor(i) = mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1)) _
                                       - Sqrt((R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) * (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))) _
                                       + 4 * R(2 * i + ir(2 * i + 1)) * R(2 * i + ir(2 * i + 1)))) / Sqrt(2)

            ' Atan2 of 2*Qxy and (Qxx - Qyy) gives twice the bearing of the major axis. When Qxx equals
            ' Qyy it returns +/- pi/2 (or 0) rather than raising an error.
            MajorAngle(i) = Atan2(2 * R(2 * i + ir(2 * i + 1)), (R(2 * i + ir(2 * i)) - R(2 * i + 1 + ir(2 * i + 1))))
            ' Moves the doubled angle into [0, 2pi), so the printed half-angle stays in [0, 180)
            ' degrees.
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * pi

            ' Same sign-aware padding as the fixed-point table, narrower for these columns.
            If diem(i).X >= 0 Then xau1 = VB.Space(9 - Len(Str(Fix(diem(i).X))))
            If diem(i).X < 0 Then xau1 = VB.Space(8 - Len(Str(Fix(diem(i).X))))
            If diem(i).Y >= 0 Then xau2 = VB.Space(10 - Len(Str(Fix(diem(i).Y))))
            If diem(i).Y < 0 Then xau2 = VB.Space(9 - Len(Str(Fix(diem(i).Y))))

            ' Mx, My, Mp, A and B are multiplied by 100 for the cm columns. (90 / pi) * MajorAngle
            ' turns the doubled radian angle into the axis bearing in degrees: Qxx = Qyy with Qxy
            ' = 1.5 gives Atan2(3, 0) = pi/2, printed as 45.0.
            PrintLine(2, " | " & i + 1 & VB.Space(4 - Len(Str(i + 1))) & "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & xau1 & VB6.Format(diem(i).X, "0.000") & "|" & xau2 & VB6.Format(diem(i).Y, "0.000") & "| " & VB6.Format(100 * mo * Sqrt(R(2 * i + ir(2 * i))), "0.00") & "| " & VB6.Format(100 * mo * Sqrt(R(2 * i + 1 + ir(2 * i + 1))), "0.00") & "| " & VB6.Format(100 * mo * Sqrt(R(2 * i + ir(2 * i)) + R(2 * i + 1 + ir(2 * i + 1))), "0.00") & "| " & VB6.Format(100 * Major(i), "0.00") & "| " & VB6.Format(100 * Minor(i), "0.00") & "|" & VB6.Format((90 / pi) * MajorAngle(i), "00.0") & "|")
        Next i
        PrintLine(2, " *===========================================================================*" & vbCrLf)

        'Bảng độ lệch toạ độ điểm
        PrintLine(2, "                         §¸nh Gi¸ §é LÖch To¹ §é §iÓm ")
        PrintLine(2, "                             --------*****------- ")
        PrintLine(2, "               #================================================#")
        PrintLine(2, "               |  S  |   Tªn   |    §é  LÖch  To¹  §é  §iÓm     |")
        PrintLine(2, "               |  T  |         |----------o----------o----------|")
        PrintLine(2, "               |  T  |   §iÓm  |  Qx(mm)  |  Qy(mm)  |  Q(mm)   |")
        PrintLine(2, "               |=====+=========+==========+==========+==========|")
        ' Only points from index sdm up to nd - 1 are listed, and the serial number i + 1 - sdm
        ' restarts at 1 for the first of them.
        For i = sdm To nd - 1
            ' X(2i) and X(2i + 1) are this point's corrections, multiplied by 1000 for the mm
            ' columns, with the same sign-aware padding.
            If 1000 * X(2 * i) >= 0 Then xau1 = VB.Space(6 - Len(Str(Fix(1000 * X(2 * i)))))
            If 1000 * X(2 * i) < 0 Then xau1 = VB.Space(5 - Len(Str(Fix(1000 * X(2 * i)))))
            If 1000 * X(2 * i + 1) >= 0 Then xau2 = VB.Space(6 - Len(Str(Fix(1000 * X(2 * i + 1)))))
            If 1000 * X(2 * i + 1) < 0 Then xau2 = VB.Space(5 - Len(Str(Fix(1000 * X(2 * i + 1)))))
            ' s is the length of the shift vector in metres, printed in mm in the last column.
            s = Sqrt(X(2 * i) * X(2 * i) + X(2 * i + 1) * X(2 * i + 1))
            xau3 = VB.Space(6 - Len(Str(Fix(1000 * s))))
            PrintLine(2, "               | " & i + 1 - sdm & VB.Space(5 - Len(Str(i + 1 - sdm))) & "| " & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & xau1 & VB6.Format(1000 * X(2 * i), "0.00") & "  |" & xau2 & VB6.Format(1000 * X(2 * i + 1), "0.00") & "  |" & xau3 & VB6.Format(1000 * s, "0.00") & "  |")
        Next i
        PrintLine(2, "               *================================================*" & vbCrLf)
        '*******************************************************************************
        ProgressBar1.Value = 50

        '*******************************************************************************
        'Bảng Trị Bình Sai Góc
        If ngoc <> 0 Then
            PrintLine(2, "                         B¶ng TrÞ B×nh Sai Gãc ")
            PrintLine(2, "                      ----------******-----------")
            PrintLine(2, "   #=====o==========================o=============o========o=============#")
            PrintLine(2, "   | Sè  |     KÝ   HiÖu   Gãc      |   TrÞ  §o   |Sè H.C  | TrÞ B×nh Sai|")
            PrintLine(2, "   | TT  |  Tr¸i  |  Gi÷a  |  Ph¶i  | o   '    ""  |   ""    | o   '   ""   |")
            PrintLine(2, "   |=====+========+========+========+=============+========+=============|")
            ' V holds the angle residuals first, V(0) to V(ngoc - 1), with edge residuals after
            ' them from V(ngoc).
            For i = 0 To ngoc - 1
                ' Splits the measured angle into whole degrees, minutes and seconds. The residual
                ' is in seconds, so dividing it by 3600 adds it in degrees before the adjusted
                ' angle is split the same way. For 45.5 degrees and V = +2.5 the output is 45 30
                ' 00.00 and then 45 30 02.50.
                deg = goc(i).rad * 180 / pi
                de = Fix(deg)
                mi = Fix((deg - de) * 60)
                se = ((deg - de) * 60 - mi) * 60
                deg = deg + V(i) / 3600
                de1 = Fix(deg)
                mi1 = Fix((deg - de1) * 60)
                se1 = ((deg - de1) * 60 - mi1) * 60
                ' Str gives a leading space, so length 2 means one digit: " 0" pads it to " 05".
                ' Two digits get one space and three digits none.
                If Len(Str(de)) = 2 Then Xau = " 0"
                If Len(Str(de)) = 3 Then Xau = " "
                If Len(Str(de)) = 4 Then Xau = ""
                If Len(Str(de1)) = 2 Then xau1 = " 0"
                If Len(Str(de1)) = 3 Then xau1 = " "
                If Len(Str(de1)) = 4 Then xau1 = ""
                ' A positive residual gets an explicit "+". A negative one already carries "-"
                ' from Str and Format.
                If V(i) > 0 Then xau2 = VB.Space(4 - Len(Str(Fix(V(i))))) & "+"
                If V(i) < 0 Then xau2 = VB.Space(4 - Len(Str(Fix(V(i)))))
                ' The formatted string is compared with 0 under Option Strict Off, so a residual
                ' that rounds to 0.00 or -0.00 gets a blank instead of a sign.
                If VB6.Format(V(i), "0.00") = 0 Then xau2 = VB.Space(4 - Len(Str(Fix(V(i))))) & " "

                PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & goc(i).dt & Space(Math.Max(0, 8 - Len(goc(i).dt))) & "|" & goc(i).dg & Space(Math.Max(0, 8 - Len(goc(i).dg))) & "|" & goc(i).dp & Space(Math.Max(0, 8 - Len(goc(i).dp))) & "|" & Xau & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & " |" & xau2 & VB6.Format(V(i), "0.00") & " |" & xau1 & de1 & " " & VB6.Format(mi1, "00") & " " & VB6.Format(se1, "00.00") & " |")
            Next i
            PrintLine(2, "   #=====================================================================#" & vbCrLf)
        End If
        '*******************************************************************************
        ProgressBar1.Value = 55

        '*******************************************************************************
        'Bảng Trị Bình Sai Cạnh
        If ncanh <> 0 And Check1.CheckState = CheckState.Checked Then
            PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
            PrintLine(2, "                      ----------*********--------- ")
            PrintLine(2, "   #=========================================================================#")
            PrintLine(2, "   |  S  | KÝ hiÖu c¹nh ®o |ChiÒu dµi |  Sè  c¶i chÝnh  | Sè H.C  |TrÞ B.Sai |")
            ' Any projection text other than "GAUSS" labels the column UTM.
            If CboPhepchieu.Text = "GAUSS" Then PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  Gauss |  C¹nh   |  C¹nh    |") Else PrintLine(2, "   |  T  |  §iÓm  |  §iÓm  | c¹nh ®o  |  Elip  |  UTM   |  C¹nh   |  C¹nh    |")
            PrintLine(2, "   |  T  |  ®Çu   |  cuèi  |  ( m )   | ( m )  | ( m )  |  ( m )  |  ( m )   |")
            PrintLine(2, "   |=====+========+========+==========+========+========+=========+==========|")
            For i = 0 To ncanh - 1
                ' dc is called for each edge before ds1(i) and ds2(i) are read for that edge.
                dc(canh(i).dd, canh(i).dc)
                Xau = VB.Space(6 - Len(Str(Fix(canh(i).s))))
                xau1 = VB.Space(6 - Len(Str(Fix(canh(i).s + V(i + ngoc)))))
                If ds1(i) > 0 Then xau2 = VB.Space(2 - Len(Str(Fix(ds1(i))))) & "+"
                If ds1(i) < 0 Then xau2 = VB.Space(2 - Len(Str(Fix(ds1(i)))))
                If VB6.Format(ds1(i), "0.000") = 0 Then xau2 = VB.Space(2 - Len(Str(Fix(ds1(i))))) & " "
                If V(i + ngoc) > 0 Then xau3 = VB.Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
                If V(i + ngoc) < 0 Then xau3 = VB.Space(4 - Len(Str(Fix(V(i + ngoc)))))
                If VB6.Format(V(i + ngoc), "0.000") = 0 Then xau3 = VB.Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
                If ds2(i) > 0 Then xau4 = VB.Space(3 - Len(Str(Fix(ds2(i))))) & "+"
                If ds2(i) < 0 Then xau4 = VB.Space(3 - Len(Str(Fix(ds2(i)))))
                If VB6.Format(ds2(i), "0.000") = 0 Then xau4 = VB.Space(3 - Len(Str(Fix(ds2(i))))) & " "
                ' canh(i).s includes both corrections, so the measured-length column shows s - ds1
                ' - ds2. The adjusted length is s plus the edge residual V(i + ngoc).
                PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & canh(i).dd & Space(Math.Max(0, 8 - Len(canh(i).dd))) & "|" & canh(i).dc & Space(Math.Max(0, 8 - Len(canh(i).dc))) & "|" & Xau & VB6.Format((canh(i).s - ds1(i) - ds2(i)), "0.000") & " | " & xau2 & VB6.Format(ds1(i), "0.000") & " |" & xau4 & VB6.Format(ds2(i), "0.000") & " |" & xau3 & VB6.Format(V(i + ngoc), "0.000") & " |" & xau1 & VB6.Format((canh(i).s + V(i + ngoc)), "0.000") & " |")
            Next i
            PrintLine(2, "   *=========================================================================*" & vbCrLf)
        End If
        ' Without Check1 ticked the edge table has no correction columns and shows s, V and s + V
        ' directly.
        If ncanh <> 0 And Check1.CheckState = CheckState.Unchecked Then
            PrintLine(2, "                          B¶ng TrÞ B×nh Sai C¹nh ")
            PrintLine(2, "                      ----------*********--------- ")
            PrintLine(2, "   #================================================================#")
            PrintLine(2, "   |  S  |   KÝ HiÖu C¹nh §o    |ChiÒu dµi ®o| Sè H.C  |TrÞ B×nh Sai|")
            PrintLine(2, "   | T T |   §Çu    |   Cuèi    |    ( m )   |  ( m )  |    ( m )   |")
            PrintLine(2, "   |=====+==========+===========+============+=========+============|")
            For i = 0 To ncanh - 1
                Xau = VB.Space(8 - Len(Str(Fix(canh(i).s))))
                xau1 = VB.Space(8 - Len(Str(Fix(canh(i).s + V(i + ngoc)))))
                If V(i + ngoc) > 0 Then xau2 = VB.Space(4 - Len(Str(Fix(V(i + ngoc))))) & "+"
                If V(i + ngoc) < 0 Then xau2 = VB.Space(4 - Len(Str(Fix(V(i + ngoc)))))
                If VB6.Format(V(i + ngoc), "0.000") = 0 Then xau2 = VB.Space(4 - Len(Str(Fix(V(i + ngoc))))) & " "
                ' The residual column uses the same sign rules as the angle table, at three
                ' decimals.
                PrintLine(2, "   | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " & canh(i).dd & Space(Math.Max(0, 8 - Len(canh(i).dd))) & " | " & canh(i).dc & Space(Math.Max(0, 8 - Len(canh(i).dc))) & "  |" & Xau & VB6.Format(canh(i).s, "0.000") & " |" & xau2 & VB6.Format(V(i + ngoc), "0.000") & " |" & xau1 & VB6.Format((canh(i).s + V(i + ngoc)), "0.000") & " |")
            Next i
            PrintLine(2, "   *================================================================*" & vbCrLf)
        End If
        '*******************************************************************************
        ProgressBar1.Value = 60

        PrintLine(2, "                        B¶ng T­¬ng Hç VÞ TrÝ §iÓm")
        PrintLine(2, "			----------*****----------")
        PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o")
        PrintLine(2, "  |  §iÓm  |  §iÓm  | ChiÒu Dµi |   mS  |         |  Ph­¬ng VÞ | ma  |M(th)|")
        PrintLine(2, "  |        |        |-----------+-------|  mS/S   |------------+-----+-----|")
        PrintLine(2, "  |  §Çu   |  Cuèi  |    (m)    |  (m)  |         | o  '   ""   |  ""  | (m) |")
        PrintLine(2, "  |========+========+===========+=======+=========+============+=====+=====|")
        ' min starts very large so the first pair's ratio always replaces it. max1 and max2 start
        ' at 0 and keep the largest direction error and relative position error.
        min = 999999999999999.0#
        max1 = 0
        max2 = 0
        stb = 0
        dem = 0
        ' DoHinhLuoi is called before the loop, which runs over dohinh(1) to dohinh(ndohinh).
        DoHinhLuoi()
        For i = 1 To ndohinh
            ' Each test fires only at the index equal to its fraction of ndohinh, moving the bar
            ' in steps of 5 from 65 to 95. With fewer than 8 pairs some fractions round to 0 and
            ' those steps are skipped.
            If i = Fix(ndohinh / 8) Then ProgressBar1.Value = 65
            If i = Fix(ndohinh / 4) Then ProgressBar1.Value = 70
            If i = Fix(ndohinh * 3 / 8) Then ProgressBar1.Value = 75
            If i = Fix(ndohinh / 2) Then ProgressBar1.Value = 80
            If i = Fix(ndohinh * 5 / 8) Then ProgressBar1.Value = 85
            If i = Fix(ndohinh * 6 / 8) Then ProgressBar1.Value = 90
            If i = Fix(ndohinh * 7 / 8) Then ProgressBar1.Value = 95

            ' tuongho is called for this pair before s, fs, Fa, de, mi and se are read below.
            ' Sqrt(s) is used as the distance and mo * Sqrt(fs) as its error mS.
            tuongho(dohinh(i).dd, dohinh(i).dc)
            dem = dem + 1
            ' Xau and xau1 hold digit lengths here, not text, and are subtracted from 7 and 6 to
            ' right-align the distance and the ratio.
            Xau = Len(Str(Fix(Sqrt(s))))
            ' The relative error is shown as 1 / N with N rounded to hundreds. For 1000 m with mS
            ' = 0.02 m the ratio is 50000, Round(500) is printed, and "00" is appended, giving
            ' 1/50000.
            xau1 = Len(Str(Math.Round(Sqrt(s) / (mo * Sqrt(fs)) / 100, 0)))
            If Len(Str(de)) = 2 Then xau2 = "  "
            If Len(Str(de)) = 3 Then xau2 = " "
            If Len(Str(de)) = 4 Then xau2 = ""
            ' Columns in order: end-point names, distance, mS, relative error, bearing, direction
            ' error mo * Sqrt(Fa), and the combined pair error M(th).
            PrintLine(2, "  |" & diem(dohinh(i).dd).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).dd).Ten))) & "|" & diem(dohinh(i).dc).Ten & Space(Math.Max(0, 8 - Len(diem(dohinh(i).dc).Ten))) & "|" & Space(7 - Xau) & VB6.Format(Sqrt(s), "0.000") & " | " & VB6.Format(mo * Sqrt(fs), "0.000") & " |1/" & Space(6 - xau1) & Math.Round(Sqrt(s) / (mo * Sqrt(fs)) / 100, 0) & "00|" & xau2 & de & " " & VB6.Format(mi, "00") & " " & VB6.Format(se, "00.00") & "|" & VB6.Format(mo * Sqrt(Fa), "00.00") & "|" & VB6.Format(mo * Sqrt(fs + Fa * s / ro / ro), "0.000") & "|")
            'TÌM SONG TUYEN NGAN NHAT DE XAC DINH DOAN CANH YEU NHAT .
            If min > Sqrt(s) / (mo * Sqrt(fs)) Then min = Sqrt(s) / (mo * Sqrt(fs)) : d1 = dohinh(i).dd : c1 = dohinh(i).dc
            'Tim moA lon nhat .
            If max1 < mo * Sqrt(Fa) Then max1 = mo * Sqrt(Fa) : d2 = dohinh(i).dd : c2 = dohinh(i).dc
            ' max1 keeps the largest direction error and max2 the largest M(th). d2, c2 and d3, c3
            ' record the pairs where each maximum occurs, for the summary.
            If max2 < mo * Sqrt(fs + Fa * s / 42545170296.152466) Then max2 = mo * Sqrt(fs + Fa * s / 42545170296.152466) : d3 = dohinh(i).dd : c3 = dohinh(i).dc
        Next i
        ' With no pairs dem is 0, and the Double division returns NaN instead of raising.
        stb = stb / dem
        PrintLine(2, "  o========o========o===========o=======o=========o============o=====o=====o" & vbCrLf)
        PrintLine(2, "			KÕt Qña §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, "			 -----------*******-----------")
        PrintLine(2, "	1 . Sai sè trung ph­¬ng träng sè ®¬n vÞ . " & vbCrLf & vbCrLf & "		 mo = " & VB6.Format(mo, "0.000") & vbCrLf)
        ' The summary reuses the extremes found above: iMax from the point table, and d1/c1, d2/c2
        ' and d3/c3 from the pair table.
        PrintLine(2, "	2 . Sai sè vÞ trÝ ®iÓm yÕu nhÊt : (" & RTrim(diem(iMax).Ten) & ")" & vbCrLf & vbCrLf & "		 mp = " & VB6.Format(max, "0.000") & "(m)." & vbCrLf)
        ' min is the smallest distance-to-error ratio, reported as 1/ rounded hundreds, like the
        ' table column.
        PrintLine(2, "	3 . Sai sè trung ph­¬ng t­¬ng ®èi chiÒu dµi c¹nh yÕu : (" & RTrim(diem(d1).Ten) & "-*-" & RTrim(diem(c1).Ten) & ")" & vbCrLf & vbCrLf & "		mS/S = 1/ " & Math.Round(min / 100, 0) & "00" & vbCrLf)
        PrintLine(2, "	4 . Sai sè trung ph­¬ng ph­¬ng vÞ c¹nh yÕu : (" & RTrim(diem(d2).Ten) & "-*-" & RTrim(diem(c2).Ten) & ")" & vbCrLf & vbCrLf & "		ma = " & VB6.Format(max1, "0.00") & """" & vbCrLf)
        PrintLine(2, "	5 . Sai sè trung ph­¬ng t­¬ng hç hai ®iÓm yÕu : (" & RTrim(diem(d3).Ten) & "-*-" & RTrim(diem(c3).Ten) & ")" & vbCrLf & vbCrLf & "		M(th) = " & VB6.Format(max2, "0.000") & "(m)." & vbCrLf)
        PrintLine(2, "	---------------------------------------------------------" & vbCrLf)
        ' Day and month get a leading "0" when Str's length is 2, meaning one digit.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(DateAndTime.Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(DateAndTime.Month(Today))) = 3 Then xau2 = ""
        PrintLine(2, "                               Ngµy " & xau1 & DateAndTime.Day(Today) & " Th¸ng " & xau2 & DateAndTime.Month(Today) & " N¨m " & DateAndTime.Year(Today), "" & vbCrLf)
        PrintLine(2, "        Ng" & "­êi  thùc  hiÖn   ®o :........................", "" & vbCrLf)
        PrintLine(2, "        Ng" & "­êi tÝnh to¸n ghi sæ :........................", "" & vbCrLf)
        ' The report shows only the major and minor parts of the running application's version.
        PrintLine(2, "        KÕt qu¶ ®" & "­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", "" & vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        ' Closing unit 2 before leaving flushes the report.
        FileClose(2)
        ' Exit Sub keeps the normal path from running into the error handler below.
        Exit Sub
GhiKetQua_Error:
        MsgBox("Sai số quá lớn không hợp lệ, đề nghị kiểm tra lại tệp số liệu." & Chr(13), MsgBoxStyle.Critical, "Thông báo")
        Coloi = True
    End Sub
#End Region

End Class
