' Writes the height-network adjustment report as RTF text, saved under a .doc name in the CalviMex
' folder under My Documents. The single method prints raw RTF control words to file number 3 in
' five numbered sections: network figures, fixed points, adjusted heights of the new points, the
' observation table, and accuracy, then a dated signature block. It only reads form-level state
' (the counts nd, ng, nxd and ndo, the arrays diem, trido, V, P, R and ir, mo, and the
' weakest-point indices and values), so those must already hold adjustment results. Vietnamese
' text passes through UnicodeToRTF, and cboDCX sets the decimal places throughout.
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form

    Private Sub VietKetQuaRaTepWordUNi()
        ' Every failing statement is skipped and the next one runs. If FileOpen fails, for
        ' example because the CalviMex folder under My Documents is missing, no report is
        ' written and the error is shown to the user.
        On Error Resume Next
        ' These hold a "0" prefix so the report date shows the day and month as two digits.
        Dim kiemtra_ngay As String = ""
        Dim kiemtra_thang As String = ""

        ' File number 3 is used by every write below until FileClose at the end; OpenMode.Output
        ' replaces any earlier report of the same name.
        FileOpen(3, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSDCPT.doc", OpenMode.Output)
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            ' Raises the shared Coloi flag so the rest of the form can tell that no report was
            ' produced.
            Coloi = True
            Exit Sub
        End If
        ' The header declares font f0 and an A4 page in twips (11907 x 16840) with its margins. It
        ' also opens a footer group holding a centred PAGE field, and that group is left open
        ' here.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " & "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 " & "{\footer \pard\qc {\field{\fldinst PAGE}}")
        ' The leading "\par }" closes the footer group from the previous line. Throughout the
        ' method, this same "\par }" prefix closes whatever group the previous section opened.
        ' fs28 is in half-points, giving 14 pt text.
        PrintLine(3, UnicodeToRTF("\par }" & "{\b\f0\fs28 KẾT QUẢ BÌNH SAI LƯỚI ĐỘ CAO"))
        ''''''''''''''''''''''''''''''''''''''''''''''''
        Print(3, "\par")
        PrintLine(3, UnicodeToRTF("\par }" & "{\b\i\f0\fs28 Tên công trình:" & txttenluoi.Text))
        Print(3, "\par")
        '''''''''''''''''''''''''''''''''''''''''
        Print(3, UnicodeToRTF("\par }" & "{\b\f0\fs28 I. }{\b\f0\fs28 Các chỉ tiêu kỹ thuật của lưới"))
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Print(3, "\par")
        ' The four counts are printed as they stand. nxd is the number of new points, which the
        ' loops below keep at array indices 0 to nxd-1.
        PrintLine(3, UnicodeToRTF("\par }" & "{\f0\fs28   + Tổng số điểm" & vbTab & vbTab & ": " & (nd)))
        PrintLine(3, UnicodeToRTF("\par   + Số điểm gốc" & vbTab & vbTab & ": " & (ng)))
        PrintLine(3, UnicodeToRTF("\par   + Số điểm mới lập" & vbTab & ": " & (nxd)))
        PrintLine(3, UnicodeToRTF("\par   + Số lượng trị đo" & vbTab & vbTab & ": " & (ndo)))
        ' TongSN is shown as kilometres when the adjustment is by route, and otherwise as a whole
        ' number of instrument stations.
        If optBStheotuyen.Checked = True Then
            PrintLine(3, UnicodeToRTF("\par   + Tổng chiều dài đo" & vbTab & ": " & VB.Format(TongSN, "0.000") & " km"))
        Else
            PrintLine(3, UnicodeToRTF("\par   + Tổng số trạm máy" & vbTab & ": " & VB.Format(TongSN, "0") & "trạm"))
        End If
        Print(3, "\par")
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        Print(3, UnicodeToRTF("\par }" & "{\b\f0\fs28 II. Số liệu khởi tính"))
        Print(3, "\par}")
        ' The cellx values are right cell edges in twips, so the four columns are 900, 2250, 1650
        ' and 2200 twips wide.
        Print(3, "\par \trowd\trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        Print(3, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 STT \cell \ Tên điểm \cell \ H (m) \cell \ Ghi chú \cell \row "))
        ' This second row definition, with the same edges, sets the layout for the data rows the
        ' loop writes.
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        ' Fixed points occupy indices nxd to nd-1. For example, with nxd = 3 and nd = 5, points 3
        ' and 4 are listed as rows 1 and 2.
        For i = nxd To nd - 1
            ' A row's closing \row is written only at the start of the next row, so the first row
            ' skips it. The statement after the loop then closes the last row, and no empty row is
            ' left behind.
            If i = nxd Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, VB.Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).ten & "\cell \pard\qr\intbl ")
            ' Selector indices 0, 1 and 2 give heights with 3, 4 and 5 decimals. The empty note
            ' cell is written together with the height.
            If cboDCX.SelectedIndex = 0 Then
                Print(3, VB.Format(diem(i).H, "0.000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If cboDCX.SelectedIndex = 1 Then
                Print(3, VB.Format(diem(i).H, "0.0000") & " \cell \pard\qc\intbl    \cell ")
            End If
            If cboDCX.SelectedIndex = 2 Then
                Print(3, VB.Format(diem(i).H, "0.00000") & " \cell \pard\qc\intbl    \cell ")
            End If
        Next i
        ' Closes the last fixed-point row and ends the table paragraph.
        Print(3, "\pard \intbl\row\pard ")
        '*************************************************************
        PrintLine(3, UnicodeToRTF("\par }" & "\pard {\b\f0\fs28 III. }{\b\f0\fs28 Kết quả độ cao sau bình sai"))
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        PrintLine(3, "\par ")
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        Print(3, "\par }" & "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        ' This table has a narrower last column ending at 6500, for the SSTP values.
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 STT \cell \pard\qc\intbl Tên điểm " & _
    "\cell\pard\qc\intbl H(m) \cell\pard\qc\intbl SSTP(mm) \cell \pard\intbl\row "))
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        ' New points run from index 0 to nxd-1, the same index range that the R and ir lookups
        ' use.
        For i = 0 To nxd - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            Print(3, VB.Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).ten & "\cell \pard \qc\intbl ")
            If cboDCX.SelectedIndex = 0 Then
                Print(3, VB.Format(diem(i).H, "0.000") & "\cell \pard \qc\intbl ")
                ' The height's mean square error in mm is mo times the square root of R(i +
                ' ir(i)). For example, mo = 2.0 and R = 0.25 give 1.0, printed as "1". Each
                ' precision level prints SSTP with one decimal fewer than the height.
                PrintLine(3, VB.Format(mo * Sqrt(R(i + ir(i))), "0") & " \cell ")
            End If
            If cboDCX.SelectedIndex = 1 Then
                Print(3, VB.Format(diem(i).H, "0.0000") & "\cell \pard \qc\intbl ")
                PrintLine(3, VB.Format(mo * Sqrt(R(i + ir(i))), "0.0") & " \cell ")
            End If
            If cboDCX.SelectedIndex = 2 Then
                Print(3, VB.Format(diem(i).H, "0.00000") & "\cell \pard \qc\intbl ")
                PrintLine(3, VB.Format(mo * Sqrt(R(i + ir(i))), "0.00") & " \cell ")
            End If
        Next i
        Print(3, "\pard \intbl \row \pard ")
        '*************************************************************
        PrintLine(3, UnicodeToRTF("\par }" & "\pard {\b\f0\fs28 IV. }{\b\f0\fs28 Trị đo và các đại lượng bình sai"))
        ''''''''''''''''''''''''''''''''''''
        PrintLine(3, "\par ")
        ''''''''''''''''''''''''''''''''''''
        PrintLine(3, "\par }" & "\trowd\trgaph108\trleft")
        ' Eight columns: sequence number, the two end points, length or station count, observed
        ' difference, correction, adjusted difference and SSTP.
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9800")
        ' Column four is headed [S] for a route-based adjustment and [n] for a station-based one.
        ' The units row below shows km or tr to match.
        If optBStheotuyen.Checked = True Then
            PrintLine(3, UnicodeToRTF("\pard\qc\intbl {\f0\fs28 S \cell \pard\qc\intbl Điểm sau \cell \pard\qc\intbl Điểm trước \cell \pard\qc\intbl [S] \cell "))
        Else
            PrintLine(3, UnicodeToRTF("\pard\qc\intbl {\f0\fs28 S \cell \pard\qc\intbl Điểm sau \cell \pard\qc\intbl Điểm trước \cell \pard\qc\intbl [n] \cell "))
        End If
        PrintLine(3, UnicodeToRTF("\pard\qc\intbl Trị đo \cell \pard\qc\intbl SHC \cell "))
        PrintLine(3, UnicodeToRTF("\pard\qc\intbl Trị B.Sai \cell \pard\qc\intbl SSTP \cell \pard\intbl \row }"))
        PrintLine(3, "\trowd\trgaph108\trleft")
        ' The units row has only left and right borders, so it reads as one header block with the
        ' row above.
        Print(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx9800")

        If optBStheotuyen.Checked = True Then
            PrintLine(3, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \pard\qc\intbl (i) " & _
                                      "\cell \pard\qc\intbl (j) \cell\pard\qc\intbl (km) \cell  "))
        Else
            PrintLine(3, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \pard\qc\intbl (i) " & _
                                      "\cell \pard\qc\intbl (j) \cell\pard\qc\intbl (tr) \cell  "))
        End If
        ' optmet chooses metres for the observed and adjusted differences. Corrections and SSTP
        ' are always in millimetres.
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
        ' Observations run from 0 to ndo-1 and use the same deferred-\row pattern as the earlier
        ' tables.
        For i = 0 To ndo - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            ' The end-point names and sn are written as stored, without any number formatting.
            Print(3, VB.Format(i + 1, "###") _
                  & " \cell \pard \qc\intbl " & trido(i).ds _
                  & " \cell \pard\qc\intbl " & trido(i).dt _
                  & " \cell \pard\qr\intbl " & trido(i).sn _
                  & " \cell \pard\qr\intbl ")
            If optmet.Checked = True Then
                ' The selector's displayed text is used directly as the Format pattern, so its
                ' items must be valid patterns.
                Print(3, VB.Format(trido(i).hi, cboDCX.Text) & " \cell \pard \qr\intbl ")
                If cboDCX.SelectedIndex = 0 Then
                    ' V is in millimetres, so it is divided by 1000 before being added to the
                    ' height difference in metres. For example, hi = 1.2345 m and V = -2.5 mm give
                    ' 1.2320 m. SSTP is mo times the square root of P(i).
                    PrintLine(3, VB.Format(V(i), "##0") _
                              & " \cell \pard\qr\intbl " & VB.Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell \pard\qr\intbl " _
                              & VB.Format(mo * Sqrt(P(i)), "##0") & " \cell ")
                End If
                If cboDCX.SelectedIndex = 1 Then
                    PrintLine(3, VB.Format(V(i), "##0.0") _
                              & " \cell \pard\qr\intbl " & VB.Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell \pard\qr\intbl " _
                              & VB.Format(mo * Sqrt(P(i)), "##0.0") & " \cell ")
                End If
                If cboDCX.SelectedIndex = 2 Then
                    PrintLine(3, VB.Format(V(i), "##0.00") _
                              & " \cell \pard\qr\intbl " & VB.Format(trido(i).hi + V(i) / 1000, cboDCX.Text) & "\cell \pard\qr\intbl " _
                             & VB.Format(mo * Sqrt(P(i)), "##0.00") & " \cell ")
                End If
            Else
                ' In millimetre mode every value uses the selector's pattern. For example, hi =
                ' 1.2345 m becomes 1234.5, and with V = -2.5 the adjusted value is 1232.0.
                Print(3, VB.Format(trido(i).hi * 1000, cboDCX.Text) & " \cell \pard \qr\intbl ")
                PrintLine(3, VB.Format(V(i), cboDCX.Text) & " \cell \pard\qr\intbl " & VB.Format(trido(i).hi * 1000 + V(i), cboDCX.Text) & "\cell \pard\qr\intbl " & VB.Format(mo * Sqrt(P(i)), cboDCX.Text) & " \cell ")
            End If
        Next i
        ' Closes the last observation row.
        PrintLine(3, "\pard \intbl\row\pard ")
        '************************************************************
        PrintLine(3, UnicodeToRTF("\par }" & "\pard {\b\f0\fs28 V. }{\b\f0\fs28 Kết quả đánh giá độ chính xác "))
        PrintLine(3, "\par }")
        ' The two options are tested separately, and the unit (mm per km or mm per station)
        ' follows the adjustment type. If neither option is checked, no mo line is written.
        If optBStheotuyen.Checked = True Then
            Print(3, UnicodeToRTF("\par \f0\fs28      - Sai số trung phương trọng số đơn vị mo = ± " & VB.Format(mo, "##0.00") & " mm/Km"))
        End If
        If optBStheotram.Checked = True Then
            Print(3, UnicodeToRTF("\par \f0\fs28      - Sai số trung phương trọng số đơn vị mo = ± " & VB.Format(mo, "##0.00") & " mm/Trạm"))
        End If
        '*************************************************************
        PrintLine(3, UnicodeToRTF("\par      - SSTP độ cao điểm yếu nhất : mH(" & RTrim(diem(imaxH).ten) & ") = " _
            & VB.Format(mo * Sqrt(maxH), "0.00") & "(mm)."))
        ' As with the weakest height above, the weakest height difference is mo times the square
        ' root of maxhij. For example, mo = 1.5 and maxhij = 4 give 3.00 mm. RTrim drops trailing
        ' spaces from the stored point names.
        PrintLine(3, UnicodeToRTF("\par      - SSTP chênh  cao  yếu nhất : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ")" _
            & " = " & VB.Format(mo * Sqrt(maxhij), "0.00") & " (mm)."))
        PrintLine(3, "\par       -----------------------------------------------------")
        '*************************************************************

        If Today.Day < 10 Then kiemtra_ngay = "0"
        If VB.Len(Today.Day) = 3 Then kiemtra_ngay = ""

        ' Months are padded the same way as days, so March prints as "03".
        If Today.Month < 10 Then kiemtra_thang = "0"
        If VB.Len(Today.Month) = 3 Then kiemtra_thang = ""
        PrintLine(3, UnicodeToRTF("\par                               Ngày " & kiemtra_ngay & Today.Day & " tháng " & kiemtra_thang & Month(Today) & " năm " & Year(Today)))

        PrintLine(3, UnicodeToRTF("\par        Người  thực  hiện   đo :........................"))
        PrintLine(3, UnicodeToRTF("\par        Người tính toán ghi sổ :........................"))
        ' The software line takes the major and minor numbers from the running assembly's version.
        PrintLine(3, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + "."))
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' The two braces close the last open text group and then the document group opened in the
        ' header.
        PrintLine(3, "\par }}")
        ' Releases file number 3. Under Resume Next this line still runs even if a write above
        ' failed.
        FileClose(3)
    End Sub
End Class
