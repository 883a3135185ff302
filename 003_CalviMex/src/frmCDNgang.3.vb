' Reads a survey network's observed angles, edges and azimuths from the form's grids into the goc,
' canh and pvi arrays, gathers every point name they mention into diem, flags point names that
' look mistyped, and corrects edge lengths for height and projection. The routines share
' module-level counters (ngoc, ncanh, npvi, sdg, sdm, nd) and the Coloi error flag. DocTriDo fills
' the arrays that TimDiemMoi scans, and TimDiemMoi sets nd and sdm, which KiemtraTendiem and
' CaiChinhTriDo read, so they must run in that order. After TimDiemMoi, diem holds the new points
' first (ma = 0) and the known points after them (ma = 1).
Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form

    Private Sub DocTriDo()
        ' With Resume Next, a row whose cell throws (for example an empty cell whose Value is
        ' Nothing) is skipped part way, and the loop goes on with the next row.
        On Error Resume Next
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                goc(i).dt = BangNhapgocdo.Rows(i).Cells(0).Value.ToString
                goc(i).dg = BangNhapgocdo.Rows(i).Cells(1).Value.ToString
                goc(i).dp = BangNhapgocdo.Rows(i).Cells(2).Value.ToString
                dong = "" : de = 0 : mi = 0 : se = 0
                dong = Trim(BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
                ' The degree, minute and second parts that TachXau leaves in MangXau become
                ' radians. For example, 45, 30 and 36 give 45 + 0.5 + 0.01 = 45.51 degrees, or
                ' about 0.79430 rad.
                TachXau(dong)
                de = Val(MangXau(0))
                mi = Val(MangXau(1))
                se = Val(MangXau(2))
                goc(i).rad = (de + mi / 60 + se / 3600) * Pi / 180
            Next
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                canh(i).dd = BangNhapcanhdo.Rows(i).Cells(0).Value.ToString
                canh(i).dc = BangNhapcanhdo.Rows(i).Cells(1).Value.ToString
                ' Val reads the leading number and gives 0 for text that is not numeric.
                canh(i).s = Val(BangNhapcanhdo.Rows(i).Cells(2).Value)
            Next
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                pvi(i).dd = BangNhappvigoc.Rows(i).Cells(0).Value.ToString
                pvi(i).dc = BangNhappvigoc.Rows(i).Cells(1).Value.ToString
                dong = "" : de = 0 : mi = 0 : se = 0
                dong = Trim(BangNhappvigoc.Rows(i).Cells(2).Value.ToString)
                TachXau(dong)
                de = Val(MangXau(0))
                mi = Val(MangXau(1))
                se = Val(MangXau(2))
                pvi(i).rad = (de + mi / 60 + se / 3600) * Pi / 180
            Next
        End If
    End Sub

    Private Sub TimDiemMoi()
        On Error GoTo L7
        ' The search starts from the sdg names already in diem(0..sdg-1). Each name not yet in
        ' that list is appended at index nd, so the growth by one through ReDim Preserve depends
        ' on UBound(diem) being nd - 1.
        nd = sdg
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                For j = 0 To nd - 1
                    ' A match jumps to the next name of the same angle. Label 3 sits on the Next,
                    ' so after the third name the loop moves on to the next angle.
                    If goc(i).dt = diem(j).Ten Then GoTo 1
                Next
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = goc(i).dt
                nd = nd + 1
1:              For j = 0 To nd - 1
                    If goc(i).dg = diem(j).Ten Then GoTo 2
                Next
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = goc(i).dg
                nd = nd + 1
2:              For j = 0 To nd - 1
                    If goc(i).dp = diem(j).Ten Then GoTo 3
                Next
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = goc(i).dp
                nd = nd + 1
3:          Next
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                For j = 0 To nd - 1
                    If canh(i).dd = diem(j).Ten Then GoTo 4
                Next
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = canh(i).dd
                nd = nd + 1
4:              For j = 0 To nd - 1
                    If canh(i).dc = diem(j).Ten Then GoTo 5
                Next
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = canh(i).dc
                nd = nd + 1
5:          Next
        End If
        If npvi <> 0 Then
            For i = 0 To npvi - 1
                For j = 0 To nd - 1
                    If pvi(i).dd = diem(j).Ten Then GoTo 6
                Next
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = pvi(i).dd
                nd = nd + 1
6:              For j = 0 To nd - 1
                    If pvi(i).dc = diem(j).Ten Then GoTo 7
                Next
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = pvi(i).dc
                nd = nd + 1
7:          Next
        End If
        ' Example: with 2 known points A and B, an angle A-P-B and an edge P-Q, P is appended at
        ' index 2 and Q at index 3, so nd = 4 and sdm = 2.
        sdm = nd - sdg
        ' The new names move to the front. Each source index i + sdg is read before any later
        ' write can reach it, so no name is lost. Only Ten and ma are set here.
        For i = 0 To sdm - 1
            diem(i).Ten = diem(i + sdg).Ten
            diem(i).ma = 0
        Next
        ' The known points are then refilled from BangNhapdiemgoc with their coordinates. This
        ' assumes that grid's rows are exactly the sdg known points.
        For i = sdm To sdg + sdm - 1
            diem(i).Ten = BangNhapdiemgoc.Rows(i - sdm).Cells(0).Value
            diem(i).X = BangNhapdiemgoc.Rows(i - sdm).Cells(1).Value
            diem(i).Y = BangNhapdiemgoc.Rows(i - sdm).Cells(2).Value
            diem(i).ma = 1
        Next
        Exit Sub
' Any runtime error in the search, such as an index past the end of diem or a grid row, lands here
' and sets Coloi.
L7:     Coloi = True
        MsgBox("Không tìm thấy tên điểm mới, đề nghị kiểm tra lại tên điểm.", MsgBoxStyle.Critical, "Thông báo")
    End Sub

    Private Sub KiemtraTendiem()
        'Kiểm tra tên điểm đã nhập hay chưa
        On Error Resume Next
        ' Counts how many cells across all four grids hold each point's name. jj, kk and dong keep
        ' only the last match found. A name seen exactly once cannot tie that point to anything
        ' else, so it is treated as mistyped. For example, "P1" typed as "Pl" in a single angle
        ' row gives k = 1.
        For ii = 0 To nd - 1
            jj = 0
            kk = 0
            dong = ""
            k = 0
            For i = 0 To BangNhapdiemgoc.RowCount - 1
                If Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value) = diem(ii).Ten Then
                    jj = i
                    kk = 0
                    dong = "bangdiemgoc"
                    k = k + 1
                End If
            Next
            For i = 0 To BangNhappvigoc.RowCount - 1
                For j = 0 To 1
                    If Trim(BangNhappvigoc.Rows(i).Cells(j).Value) = diem(ii).Ten Then
                        jj = i
                        kk = j
                        dong = "bangpvigoc"
                        k = k + 1
                    End If
                Next
            Next
            For i = 0 To BangNhapgocdo.RowCount - 1
                For j = 0 To 2
                    If Trim(BangNhapgocdo.Rows(i).Cells(j).Value) = diem(ii).Ten Then
                        jj = i
                        kk = j
                        dong = "banggocdo"
                        k = k + 1
                    End If
                Next
            Next
            For i = 0 To BangNhapcanhdo.RowCount - 1
                For j = 0 To 1
                    If Trim(BangNhapcanhdo.Rows(i).Cells(j).Value) = diem(ii).Ten Then
                        jj = i
                        kk = j
                        dong = "bangcanhdo"
                        k = k + 1
                    End If
                Next
            Next
            ' Only the first such point is reported. The offending cell is selected and the tab is
            ' switched (0 known points, 1 azimuths, 2 angles, 3 edges) before leaving.
            If k = 1 Then
                Coloi = True
                If dong = "bangdiemgoc" Then
                    MsgBox("Điểm " & Me.BangNhapdiemgoc.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    Me.BangNhapdiemgoc.CurrentCell = BangNhapdiemgoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 0
                    Exit Sub
                ElseIf dong = "bangpvigoc" Then
                    MsgBox("Điểm " & Me.BangNhappvigoc.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    Me.BangNhappvigoc.CurrentCell = BangNhappvigoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 1
                    Exit Sub
                ElseIf dong = "banggocdo" Then
                    MsgBox("Điểm " & Me.BangNhapgocdo.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    Me.BangNhapgocdo.CurrentCell = BangNhapgocdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 2
                    Exit Sub
                ElseIf dong = "bangcanhdo" Then
                    MsgBox("Điểm " & Me.BangNhapcanhdo.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    Me.BangNhapcanhdo.CurrentCell = BangNhapcanhdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 3
                    Exit Sub
                End If
            End If
        Next
    End Sub

    Private Sub CaiChinhTriDo()
        On Error GoTo L0
        ' ReDim zeroes ds1 and ds2. If CboPhepchieu matches none of the cases below, ds2 therefore
        ' stays 0.
        ReDim ds1(ncanh), ds2(ncanh)
        If OptTungdiem.Checked Then ReDim H(sdg + sdm)
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then 'Nếu chọn cải chính lỗi
            If OptTungdiem.Checked Then
                For i = 0 To BangNhapdocao.RowCount - 1
                    For k = 0 To sdg + sdm - 1
                        ' Points missing from BangNhapdocao keep height 0.
                        If diem(k).Ten = Trim(BangNhapdocao.Rows(i).Cells(0).Value) Then H(k) = Val(BangNhapdocao.Rows(i).Cells(1).Value)
                    Next
                Next
            End If
            Ho = Val(txtHo.Text)
            For jj = 0 To ncanh - 1
                ' This call comes before the uses of Id and ic below, which take the two
                ' endpoints' heights and Y coordinates.
                dc(canh(jj).dd, canh(jj).dc)
                If OptTungdiem.Checked Then
                    Hm = (H(Id) + H(ic)) / 2
                Else
                    Hm = Val(txtHm.Text)
                End If
                ' Subtracting 1000000 before halving is the same as taking the mean Y less 500000.
                Ym = (diem(Id).Y + diem(ic).Y - 1000000) / 2
                ' The raw length is read again from the grid rather than from canh(jj).s. Because
                ' of this, running the correction again does not add the corrections twice.
                s = Val(BangNhapcanhdo.Rows(jj).Cells(2).Value)
                ' Example: s = 1000, Hm - Ho = 100 and Rm = 6400000 give ds1 = -0.015625.
                ds1(jj) = -s * (Hm - Ho) / Rm
                Select Case CboPhepchieu.Text
                    Case "GAUSS"
                        ' Example: Ym = 100000 and Rm = 6400000 give a ratio of about 0.000122, so
                        ' ds2 is about +0.122 for s = 1000. The "UTM 6*" case then gives about
                        ' 1000 × (0.000122 - 0.0004) = -0.278.
                        ds2(jj) = s * Ym * Ym / (2 * Rm * Rm)
                    Case "UTM 6*"
                        ds2(jj) = s * (Ym * Ym / (2 * Rm * Rm) - 0.0004)
                    Case "UTM 3*"
                        ds2(jj) = s * (Ym * Ym / (2 * Rm * Rm) - 0.0001)
                End Select
                canh(jj).s = s + ds1(jj) + ds2(jj)
            Next
        End If
        Exit Sub
' Unlike the other error handlers, this one does not set Coloi.
L0:     MsgBox("Có lỗi khi cải chính trị đo,kiểm tra lại thông số cải chính", MsgBoxStyle.Critical, "Thông báo")
    End Sub
End Class
