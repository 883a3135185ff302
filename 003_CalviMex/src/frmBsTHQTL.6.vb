' Writes the adjustment results of a height (leveling) network as an RTF document under My
' Documents, which Word can open, using values from the form's controls and arrays and totals set
' elsewhere in the class. The method writes its sections in order: network counts, a table of
' starting heights, a table of adjusted heights with their errors, a table of observations with
' corrections, then accuracy figures and a dated signature block. cboDCX sets the decimals, optmet
' the units, and optBStheotuyen whether length or station wording is used. File number 3 stays
' open throughout and is closed on both the normal and the error path.
Partial Friend Class frmBsTHQTL
#Disable Warning IDE1006 ' Naming Styles
    Inherits System.Windows.Forms.Form
#Enable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Every write goes to file number 3. Print adds no line break and PrintLine does, but RTF
    ''' ignores plain line breaks, so the choice changes only how the file is laid out, not how the
    ''' page looks.
    ''' </summary>
    Private Sub VietKetQuaRaTepWordUNi()
#Disable Warning IDE1007 ' Use Option Strict On
        ' On any error the report file is closed, the error is shown and Coloi stops the caller.
        On Error GoTo LoiGhiTep
#Enable Warning IDE1007 ' Use Option Strict On
        Dim s = ""
        Dim s1 = ""
        ' ngay and s1 end up as either "0" or "" and pad the day and month of the signature date
        ' to two digits.
        Dim ngay = ""
        ' Mở file WORD 
#Disable Warning IDE0059 ' Unnecessary assignment of a value
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        ' OpenMode.Output creates the file or overwrites an earlier report. If the CalviMex folder
        ' under My Documents does not exist, the call fails and control jumps to LoiGhiTep.
        FileOpen(3, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSDCPT.doc", OpenMode.Output)
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning IDE0059 ' Unnecessary assignment of a value
        ' Thiết lập thuộc tính trang
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \pard\qc {\field{\fldinst PAGE}}")
        ' Giữ nguyên chế độ UNICODE nếu sử dụng
        PrintLine(3, UnicodeToRTF("\par }{\b\f0\fs28 KẾT QUẢ BÌNH SAI LƯỚI ĐỘ CAO"))
        Print(3, "\par")
        PrintLine(3, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình:" + txttenluoi.Text))
        Print(3, "\par")
        Print(3, UnicodeToRTF("\par }{\b\f0\fs28 I. }{\b\f0\fs28 Các chỉ tiêu kỹ thuật của lưới"))
        Print(3, "\par")
        PrintLine(3, UnicodeToRTF("\par }{\f0\fs28   + Tổng số điểm" & vbTab & vbTab & ": " & CInt(nd)))
        PrintLine(3, UnicodeToRTF("\par   + Số điểm gốc" & vbTab & vbTab & ": " & CInt(ng)))
        PrintLine(3, UnicodeToRTF("\par   + Số điểm mới lập" & vbTab & ": " & CInt(nxd)))
        PrintLine(3, UnicodeToRTF("\par   + Số lượng trị đo" & vbTab & vbTab & ": " & CInt(ndo)))

        ' Line-based adjustment reports the total TongSN as a length in km with three decimals.
        ' Otherwise TongSN is printed as a whole number of stations.
        If optBStheotuyen.Checked Then
            PrintLine(3, UnicodeToRTF("\par   + Tổng chiều dài đo" & vbTab & ": " & Format(TongSN, "0.000") + " km"))
        Else
            PrintLine(3, UnicodeToRTF("\par   + Tổng số trạm máy" & vbTab & ": " & Format(TongSN, "0") & "trạm"))
        End If

        Print(3, "\par")
        Print(3, UnicodeToRTF("\par }{\b\f0\fs28 II. Số liệu khởi tính"))
        Print(3, "\par}")
        ' Tạo bảng và in tiêu đề 
        Print(3, "\par \trowd\trgaph108\trleft ")
        ' Each \cellx gives the right edge of one cell in twips, so this row has four bordered
        ' cells, 900, 2250, 1650 and 2200 twips wide.
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        ' Giữ nguyên chế độ UNICODE nếu sử dụng
        Print(3, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 STT \cell \ Tên điểm \cell \ H (m) \cell \ Ghi chú \cell \row "))
        ' Định dạng bảng 
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7000")
        ' Only indices nxd to nd-1 go into this table, numbered from 1 as i - nxd + 1. For
        ' example, nxd = 5 and nd = 8 give rows 1, 2 and 3 for indices 5, 6 and 7.
        For i = nxd To nd - 1
            ' A row is closed with \row only when the next row begins. The first pass opens a
            ' cell, and later passes close the previous row first; the \row written after the loop
            ' closes the last one.
            If i = nxd Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            ' Giữ nguyên chế độ UNICODE nếu sử dụng
            Print(3, Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).ten & "\cell \pard\qr\intbl ")
            ' SelectedIndex 0, 1 and 2 print the height with 3, 4 and 5 decimals. The fourth, note
            ' column is left blank.
            If cboDCX.SelectedIndex = 0 Then Print(3, Format(diem(i).H, "0.000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.SelectedIndex = 1 Then Print(3, Format(diem(i).H, "0.0000") & " \cell \pard\qc\intbl    \cell ")
            If cboDCX.SelectedIndex = 2 Then Print(3, Format(diem(i).H, "0.00000") & " \cell \pard\qc\intbl    \cell ")
        Next i
        ' Kết thúc bảng 
        Print(3, "\pard \intbl\row\pard ")
        ' Giữ nguyên chế độ UNICODE nếu sử dụng 
        PrintLine(3, UnicodeToRTF("\par }\pard {\b\f0\fs28 III. }{\b\f0\fs28 Kết quả độ cao sau bình sai"))
        PrintLine(3, "\par ")
        ' Tạo bảng và in tiêu đề 
        Print(3, "\par }\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        ' Giữ nguyên chế độ UNICODE nếu sử dụng
        Print(3, UnicodeToRTF("\pard \qc\intbl {\f0\fs28 STT \cell \pard\qc\intbl Tên điểm \cell\pard\qc\intbl H(m) \cell\pard\qc\intbl SSTP(mm) \cell \pard\intbl\row "))
        ' Định dạng bảng 
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        ' This table covers the other index range, 0 to nxd-1, and numbers its rows from i + 1.
        For i = 0 To nxd - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            ' Giữ nguyên chế độ UNICODE nếu sử dụng
            Print(3, Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).ten & "\cell \pard \qc\intbl ")
            If cboDCX.SelectedIndex = 0 Then
                Print(3, Format(diem(i).H, "0.000") & "\cell \pard \qc\intbl ")
                ' The error column is mo times the square root of R(i + ir(i)). It has 0, 1 or 2
                ' decimals, matching the 3, 4 or 5 decimals of the height for the same index.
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
        Next i
        ' Kết thúc bảng 
        Print(3, "\pard \intbl \row \pard ")
        ' Giữ nguyên chế độ UNICODE nếu sử dụng 
        PrintLine(3, UnicodeToRTF("\par }\pard {\b\f0\fs28 IV. }{\b\f0\fs28 Trị đo và các đại lượng bình sai"))
        PrintLine(3, "\par ")
        ' Tạo bảng và in tiêu đề 
        PrintLine(3, "\par }\trowd\trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5100")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7500")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8900")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx9800")
        ' The header of this table takes two rows over eight columns. The fourth column is headed
        ' [S] for line adjustment and [n] for station adjustment.
        If optBStheotuyen.Checked Then
            PrintLine(3, UnicodeToRTF("\pard\qc\intbl {\f0\fs28 S \cell \pard\qc\intbl Điểm sau \cell \pard\qc\intbl Điểm trước \cell \pard\qc\intbl [S] \cell "))
        Else
            PrintLine(3, UnicodeToRTF("\pard\qc\intbl {\f0\fs28 S \cell \pard\qc\intbl Điểm sau \cell \pard\qc\intbl Điểm trước \cell \pard\qc\intbl [n] \cell "))
        End If

        PrintLine(3, UnicodeToRTF("\pard\qc\intbl Trị đo \cell \pard\qc\intbl SHC \cell "))
        PrintLine(3, UnicodeToRTF("\pard\qc\intbl Trị B.Sai \cell \pard\qc\intbl SSTP \cell \pard\intbl \row }"))
        PrintLine(3, "\trowd\trgaph108\trleft")
        ' This second header row sets only left and right borders, so it reads as a continuation
        ' of the row above, not as a separate boxed row.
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
        Else
            PrintLine(3, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \pard\qc\intbl (i) \cell \pard\qc\intbl (j) \cell\pard\qc\intbl (tr) \cell  "))
        End If
        ' optmet only changes the unit labels of the observed and adjusted columns. The correction
        ' and error columns are always in mm.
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
        ' One row is written per observation index, 0 to ndo-1, using the same deferred \row
        ' closing as the tables above.
        For i = 0 To ndo - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If

            Print(3, Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl " & trido(i).sn & " \cell \pard\qr\intbl ")
            If optmet.Checked Then
                ' In metre mode cboDCX.Text itself is the format string for the observed value.
                ' V(i) is divided by 1000 before it is added to hi. For example, hi = 1.2345 and V
                ' = 2.0 give an adjusted value of 1.2365.
                Print(3, Format(trido(i).hi, cboDCX.Text) & " \cell \pard \qr\intbl ")
                If cboDCX.SelectedIndex = 0 Then PrintLine(3, Format(V(i), "##0") & " \cell \pard\qr\intbl " & Format((trido(i).hi + V(i) / 1000), cboDCX.Text) & "\cell \pard\qr\intbl " & Format((mo * Math.Sqrt(P(i))), "##0") & " \cell ")
                If cboDCX.SelectedIndex = 1 Then
                    PrintLine(3, Format(V(i), "##0.0") & " \cell \pard\qr\intbl " & Format((trido(i).hi + V(i) / 1000), cboDCX.Text) & "\cell \pard\qr\intbl " & Format((mo * Math.Sqrt(P(i))), "##0.0") & " \cell ")
                End If
                If cboDCX.SelectedIndex = 2 Then PrintLine(3, Format(V(i), "##0.00") & " \cell \pard\qr\intbl " & Format((trido(i).hi + V(i) / 1000), cboDCX.Text) & "\cell \pard\qr\intbl " & Format((mo * Math.Sqrt(P(i))), "##0.00") & " \cell ")
            Else
                ' Otherwise everything is shown in mm. hi is multiplied by 1000 and V is added
                ' unchanged, so 1.2345 with V = 2.0 gives 1234.5 and 1236.5, all formatted with
                ' cboDCX.Text.
                Print(3, Format(trido(i).hi * 1000, cboDCX.Text) & " \cell \pard \qr\intbl ")
                PrintLine(3, Format(V(i), cboDCX.Text) & " \cell \pard\qr\intbl " & Format((trido(i).hi * 1000 + V(i)), cboDCX.Text) & "\cell \pard\qr\intbl " & Format((mo * Math.Sqrt(P(i))), cboDCX.Text) & " \cell ")
            End If
        Next i
        PrintLine(3, "\pard \intbl\row\pard ")

        PrintLine(3, UnicodeToRTF("\par }\pard {\b\f0\fs28 V. }{\b\f0\fs28 Kết quả đánh giá độ chính xác "))
        PrintLine(3, "\par }")

        ' These are two separate checks, so the mo line appears only when one of the two options
        ' is checked. The unit is per km or per station to match.
        If optBStheotuyen.Checked Then Print(3, UnicodeToRTF("\par \f0\fs28      - Sai số trung phương trọng số đơn vị mo = ± " & Format(mo, "##0.00") & " mm/Km"))
        If optBStheotram.Checked Then Print(3, UnicodeToRTF("\par \f0\fs28      - Sai số trung phương trọng số đơn vị mo = ± " & Format(mo, "##0.00") & " mm/Trạm"))
        ' The weakest point is diem(imaxH), with error mo·√maxH. The next line does the same for
        ' the observation at imaxhij, using mo·√maxhij. RTrim removes trailing padding from the
        ' names.
        PrintLine(3, UnicodeToRTF("\par      - SSTP độ cao điểm yếu nhất : mH(" & RTrim(diem(imaxH).ten) & ") = " & Format(mo * Math.Sqrt(maxH), "0.00") & "(mm)."))
        PrintLine(3, UnicodeToRTF("\par      - SSTP chênh  cao  yếu nhất : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & Format(mo * Math.Sqrt(maxhij), "0.00") & " (mm)."))

        PrintLine(3, "\par       -----------------------------------------------------")
        ' Str adds a leading space to a positive number, so a one-digit day has length 2. For
        ' example, day 7 gives " 7", so ngay = "0" and the date prints as "07", while day 15 gives
        ' length 3 and no padding.
        If Len(Str(Today.Day)) = 2 Then ngay = "0"
        If Len(Str(Today.Day)) = 3 Then ngay = ""
        If Len(Str(Today.Month)) = 2 Then s1 = "0"
        If Len(Str(Today.Month)) = 3 Then s1 = ""
        PrintLine(3, UnicodeToRTF("\par                               Ngày " & ngay + CStr(Today.Day) & " tháng " & s1 + CStr(Month(Today)) & " năm " & CStr(Year(Today))))
        PrintLine(3, UnicodeToRTF("\par        Người  thực  hiện   đo :........................"))
        PrintLine(3, UnicodeToRTF("\par        Người tính toán ghi sổ :........................"))
        ' The program version in the footer uses only the major and minor numbers of the assembly
        ' version.
        PrintLine(3, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        ' The closing braces end the open RTF groups, including the document group opened in the
        ' first header line.
        PrintLine(3, "\par }}")
        FileClose(3)
        ' Exit Sub keeps a successful run from falling into the handler and closing the file a
        ' second time.
        Exit Sub
LoiGhiTep:
        ' The file is closed before the message box, so a partly written report is not left locked
        ' while the user reads the error.
        FileClose(3)
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Coloi = True
    End Sub
End Class
