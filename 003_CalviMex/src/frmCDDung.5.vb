' Builds a Vietnamese levelling report as RTF text and writes it through file number 3, so that a
' word processor can open the .doc file. The one method reads state the form holds in common and
' that must be filled first: the points in Diem, the observations in trido, the counts nd, ng, nxd
' and ndo, the result arrays X, V, C, R, P and ir, mo, and the weakest-element indexes. Controls
' on the form decide the precision (cboDCX), the weighting mode (route length or station count),
' and whether observations are in metres or millimetres. Each report table is written as an RTF
' row definition followed by rows that each close the one before.
Partial Friend Class frmCDDung
    Inherits System.Windows.Forms.Form

#Region "Viết kết quả Unicode ra tệp Word"
    ''' <summary>
    ''' Writes the levelling stability report as RTF to CalviMex\KQQTLun.doc in My Documents, in
    ''' five sections. Each statement that fails is skipped and the file may be partial; only a file
    ''' that cannot be opened (held open in another program) is shown and sets Coloi for the caller.
    ''' </summary>
    Private Sub VietKetQuaRaTepWordUNi()
        ' Every later failing statement is skipped silently. Err.Clear right before FileOpen makes
        ' the check after it see only the open's own error, for example a missing CalviMex folder
        ' or a file locked by another program.
        On Error Resume Next
        Dim slngay As String = ""
        Dim slthang As String = ""
        Dim ktu As String = ""
        Err.Clear()
        FileOpen(3, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQQTLun.doc", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Exclamation) : Coloi = True : Exit Sub
        ' Opens the outer RTF group, sets paper size and margins in twips, and starts a centred
        ' footer holding a PAGE field. The footer group stays open here and is closed by the "\par
        ' }" that begins the next line. Each later heading follows the same pattern of closing the
        ' previous group and opening a new one.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " & "\paperw11907" & "\paperh16840\margl1418\margr1021\margt1134\margb1134" & " {\footer \pard\qc {\field{\fldinst PAGE}}") ' trinh bay doan chan
        ' Strings holding Vietnamese letters go through UnicodeToRTF. Pure control-word strings
        ' are written as they are. Print and PrintLine differ only by a trailing newline, which
        ' RTF ignores.
        PrintLine(3, UnicodeToRTF("\par }{\b\f0\fs28 KẾT QUẢ ĐÁNH GIÁ ĐỘ ỔN ĐỊNH MỐC ĐỘ CAO"))
        Print(3, "\par")
        PrintLine(3, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình:" & txttenluoi.Text))
        Print(3, "\par")
        Print(3, UnicodeToRTF("\par }{\b\f0\fs28 I. }{\b\f0\fs28 Các chỉ tiêu kỹ thuật của lưới"))
        Print(3, "\par")
        PrintLine(3, UnicodeToRTF("\par }{\f0\fs28   + Tổng số điểm		: " & CInt(nd)))
        PrintLine(3, UnicodeToRTF("\par   + Số điểm gốc		: " & CInt(ng)))
        PrintLine(3, UnicodeToRTF("\par   + Số diểm mới lập	: " & CInt(nxd)))
        PrintLine(3, UnicodeToRTF("\par   + Số lượng trị đo		: " & CInt(ndo)))
        ' In route mode TongSN is a length shown in km with 3 decimals; otherwise it is a station
        ' count shown as an integer.
        If optBStheotuyen.Checked Then

            PrintLine(3, UnicodeToRTF("\par   + Tổng chiều dài đo	: " & Format(TongSN, "0.000") & " km"))
        Else
            PrintLine(3, UnicodeToRTF("\par   + Tổng số trạm máy	: " & Format(TongSN, "0") & "trạm"))
        End If
        Print(3, "\par")
        Print(3, UnicodeToRTF("\par }{\b\f0\fs28 II. Số liệu khởi tính"))
        Print(3, "\par}")
        ' \trowd starts a row definition, and each \cellx gives a cell's right edge in twips. Here
        ' 900, 3150, 4800 and 7000 give widths of 900, 2250, 1650 and 2200.
        Print(3, "\par \trowd\trgaph108\trleft ") ' ke bang
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")

        Print(3, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 STT \cell \ Tên điểm \cell \ H (m) \cell \ Ghi chú \cell \row "))
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")

        ' Lists the points at indices nxd to nd-1, numbered from 1. For example, with nxd = 5 the
        ' point at index 5 is row 1. If nxd >= nd only the header row appears.
        For i = nxd To nd - 1
            ' The first data row only opens its cell paragraph. Each later row first emits \row to
            ' end the previous one and reuses the definition written above. The row left open at
            ' the end is closed after the loop.
            If i = nxd Then
                Print(3, "\pard \qc\intbl ") ' ve bang trong
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & Diem(i).Ten & "\cell \pard\qr\intbl ")
            ' SelectedIndex 0, 1 and 2 print H with 3, 4 and 5 decimals. Any other index leaves
            ' the H and note cells unwritten for that row.
            If cboDCX.SelectedIndex = 0 Then
                Print(3, Format(Diem(i).H, "0.000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If cboDCX.SelectedIndex = 1 Then
                Print(3, Format(Diem(i).H, "0.0000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If cboDCX.SelectedIndex = 2 Then
                Print(3, Format(Diem(i).H, "0.00000") & " \cell \pard\qc\intbl    \cell ")
            End If
        Next
        Print(3, "\pard \intbl\row\pard ")
        PrintLine(3, UnicodeToRTF("\par }\pard {\b\f0\fs28 III. }{\b\f1\fs28\ul Đánh giá độ cao điểm sau bình sai"))
        PrintLine(3, "\par ")
        Print(3, "\par }\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5400")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        Print(3, UnicodeToRTF("\pard \qc\intbl {\f1\fs28 S \cell \pard\qc\intbl Tên điểm \cell"))
        Print(3, UnicodeToRTF("\pard\qc\intbl Hi \cell\pard\qc\intbl Độ lún \cell\pard\qc\intbl mHi \cell"))
        Print(3, UnicodeToRTF("\pard\qc\intbl Đánh giá \cell \pard\intbl\row "))
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5400")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        Print(3, "\pard \qc\intbl {\f1\fs28 TT \cell \pard\qc\intbl  \cell")
        Print(3, "\pard\qc\intbl (m) \cell\pard\qc\intbl (mm) \cell\pard\qc\intbl (mm) \cell")
        Print(3, "\pard\qc\intbl  \cell \pard\intbl\row ")

        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5400")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6600")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        ' Lists all nd points with height, settlement X and its error, and a verdict.
        For i = 0 To nd - 1
            ' A nonzero C(i) marks the point stable, and zero marks it unstable.
            If C(i) <> 0 Then dong = "   Ổn định   " Else dong = "Không ổn định"
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")  ' ve bang trong
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            Print(3, Format(i + 1, "##") & "\cell \pard \qc\intbl " & Diem(i).Ten & "\cell \pard \qc\intbl ")
            ' These branches compare the combo text rather than its index, so the text must match
            ' one of the three strings exactly for the row to get its last four cells. Settlement
            ' and its error are in mm, with 0, 1 or 2 decimals matching 3, 4 or 5 decimals in
            ' metres.
            If cboDCX.Text = "0.000 m" Then
                Print(3, Format(Diem(i).H, "0.000") & "\cell \pard \qc\intbl ")
                Print(3, Format(X(i), "0") & "\cell \pard \qc\intbl ")
                ' The error is mo times the square root of the R element at offset i + ir(i). For
                ' example, mo = 1.2 and R = 2.25 give 1.8, printed "2" here and "1.8" in the next
                ' branch.
                PrintLine(3, UnicodeToRTF(Format(mo * Math.Sqrt(R(i + ir(i))), "0") & "\cell \pard \qc\intbl " & dong & " \cell "))

            End If
            If cboDCX.Text = "0.0000 m" Then
                Print(3, Format(Diem(i).H, "0.0000") & "\cell \pard \qc\intbl ")
                Print(3, Format(X(i), "0.0") & "\cell \pard \qc\intbl ")
                PrintLine(3, UnicodeToRTF(Format(mo * Math.Sqrt(R(i + ir(i))), "0.0") & "\cell \pard \qc\intbl " & dong & " \cell "))

            End If
            If cboDCX.Text = "0.00000 m" Then
                Print(3, Format(Diem(i).H, "###0.00000") & "\cell \pard \qc\intbl ")
                Print(3, Format(X(i), "0.00") & "\cell \pard \qc\intbl ")
                PrintLine(3, UnicodeToRTF(Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & "\cell \pard \qc\intbl " & dong & " \cell "))
            End If

        Next
        Print(3, "\pard \intbl \row \pard ")

        PrintLine(3, UnicodeToRTF("\par }\pard {\b\f0\fs28 IV. }{\b\f0\fs28 Trị đo và các đại lượng bình sai"))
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
        ' The fourth column is headed [S] in route mode and [n] in station mode, with units km or
        ' tr on the second header row.
        If optBStheotuyen.Checked Then
            PrintLine(3, UnicodeToRTF("\pard\qc\intbl {\f0\fs28 S \cell \pard\qc\intbl Điểm sau \cell \pard\qc\intbl Điểm trước \cell \pard\qc\intbl [S] \cell "))
        Else
            PrintLine(3, UnicodeToRTF("\pard\qc\intbl {\f0\fs28 S \cell \pard\qc\intbl Điểm sau \cell \pard\qc\intbl Điểm trước \cell \pard\qc\intbl [n] \cell "))
        End If


        PrintLine(3, UnicodeToRTF("\pard\qc\intbl Trị đo \cell \pard\qc\intbl SHC \cell "))
        PrintLine(3, UnicodeToRTF("\pard\qc\intbl Trị B.Sai \cell \pard\qc\intbl SSTP \cell \pard\intbl \row }"))
        PrintLine(3, "\trowd\trgaph108\trleft")
        ' The second header row has only left and right borders, so the two header rows read as
        ' one block of cells with units under the titles.
        Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9800")
        If optBStheotuyen.Checked Then
            PrintLine(3, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (km) \cell  "))
        Else : PrintLine(3, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (tr) \cell  "))
        End If

        ' optmet means observations are shown in metres, so the measured and adjusted columns get
        ' (m). Otherwise they are shown in mm. Corrections and their errors are always in mm.
        If optmet.Checked Then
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

        ' Writes one row per observation with its back point ds, fore point dt and sn, then the
        ' measured value, correction V, adjusted value and its error.
        For i = 0 To ndo - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ") ' ve bang trong
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell " & _
                    "\pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl " & trido(i).sn & " \cell " & _
                    "\pard\qr\intbl ")
            If optmet.Checked = True Then
                ' The combo text itself serves as the number format, so its pattern sets how many
                ' decimals hi gets.
                Print(3, Format(trido(i).hi, cboDCX.Text) & " \cell \pard \qr\intbl ")
                If cboDCX.SelectedIndex = 0 Then
                    ' hi is in metres and V is in mm, so V is divided by 1000 before adding. For
                    ' example, hi = 1.2345 and V = 2.5 give 1.2370.
                    PrintLine(3, Format(V(i), "##0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell " & _
                    "\pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
                End If
                If cboDCX.SelectedIndex = 1 Then
                    PrintLine(3, Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell " & _
                    "\pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
                End If
                If cboDCX.SelectedIndex = 2 Then
                    PrintLine(3, Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell " & _
                    "\pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
                End If
            Else
                ' Millimetre mode picks one format for all four numbers from the precision index.
                ' hi is multiplied by 1000 to get mm, and V is added without scaling.
                ktu = New String() {"##0", "##0.0", "##0.00"}(cboDCX.SelectedIndex)
                Print(3, Format(trido(i).hi * 1000, ktu) & " \cell \pard \qr\intbl ")
                PrintLine(3, Format(V(i), ktu) & " \cell \pard\qr\intbl " & Format(trido(i).hi * 1000 + V(i), ktu) & "\cell " & _
                "\pard\qr\intbl " & Format(mo * Math.Sqrt(P(i)), ktu) & " \cell ")

            End If

        Next
        PrintLine(3, "\pard \intbl\row\pard ")

        PrintLine(3, UnicodeToRTF("\par }\pard {\b\f0\fs28 V. }{\b\f0\fs28 Kết quả đánh giá độ chính xác "))

        PrintLine(3, "\par }")
        ' Two separate checks are used, so if neither mode option is checked no mo line is
        ' written.
        If optBStheotuyen.Checked Then
            Print(3, UnicodeToRTF("\par \f0\fs28      - Sai số trung phương trọng số đơn vị mo = ± " & Format(mo, "##0.00") & " mm/Km"))
        End If
        If optBStheotram.Checked Then
            Print(3, UnicodeToRTF("\par \f0\fs28      - Sai sè trung phương trọng số đơn vị mo = ± " & Format(mo, "##0.00") & " mm/Trạm"))
        End If

        ' imaxH and maxH pick the weakest point, whose error is mo times the square root of maxH.
        ' For example, mo = 1.5 and maxH = 4 give 3.00 mm. RTrim removes trailing spaces from
        ' names.
        PrintLine(3, UnicodeToRTF("\par      - SSTP độ cao điểm yếu nhất : mH(" & RTrim(Diem(imaxH).Ten) & ") = " & Format(mo * Math.Sqrt(maxH), "0.00") & "(mm)."))
        ' The same rule applies to the weakest height difference: imaxhij selects the observation,
        ' and maxhij scales mo.
        PrintLine(3, UnicodeToRTF("\par      - SSTP chênh  cao  yếu nhất : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & Format(mo * Math.Sqrt(maxhij), "0.00") & " (mm)."))

        PrintLine(3, "\par       -----------------------------------------------------")


        ' Str puts a leading space before a positive number, so a length of 2 means one digit. For
        ' example, day 7 gives " 7", which becomes "07". Month works the same way.
        If Len(Str(Today.Day)) = 2 Then slngay = "0"
        If Len(Str(Today.Day)) = 3 Then slngay = ""

        If Len(Str(Today.Month)) = 2 Then slthang = "0"
        If Len(Str(Today.Month)) = 3 Then slthang = ""

        PrintLine(3, UnicodeToRTF("\par                               Ngày " & slngay & Today.Day & " tháng " & slthang & Month(Today) & " năm " & Year(Today)))
        PrintLine(3, UnicodeToRTF("\par        Người  thực  hiện   đo :........................"))
        PrintLine(3, UnicodeToRTF("\par        Người tính toán ghi sổ :........................"))
        ' Only the major and minor version numbers are printed.
        PrintLine(3, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' Closes the remaining groups, including the outer RTF group. FileClose then frees file
        ' number 3 so the file can be opened elsewhere.
        PrintLine(3, "\par }}")
        FileClose(3)
    End Sub
#End Region
End Class
