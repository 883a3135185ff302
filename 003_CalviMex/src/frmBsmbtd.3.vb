' Reads a network's input grids and prepares them for adjustment. It counts the filled rows of the
' control-point, azimuth, angle and distance grids, and reads the observations into goc, canh and
' pvi, with angles in radians. It then gathers every point name into diem with new points first,
' flags names that occur only once, and corrects distances for height and projection. The steps
' share form-level counts and arrays: Soluong sets sdg, ngoc, ncanh and npvi, which bound every
' later loop, and TimDiemMoi sets nd, sdm and the diem order that KiemtraTendiem and CaiChinhTriDo
' index into.
Partial Class frmBsmbtd
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Counts only the leading run of complete rows: each loop stops at the first row with any
    ''' required cell empty, so a blank row in the middle hides every row after it. Angle rows need
    ''' four cells (three point names and the angle) and the other grids need three. VB's And
    ''' evaluates every cell check, not just up to the first failing one.
    ''' </summary>
    Private Sub Soluong()
        ' tim so luong goc do, canh va pvi goc
        On Error Resume Next
        ' The counters are reset first so a repeated run does not add to the previous totals.
        sdg = 0
        ngoc = 0
        ncanh = 0
        npvi = 0
        For i = 0 To BangNhapdiemgoc.RowCount - 1
            If (CoGiatri(BangNhapdiemgoc.Rows(i).Cells(0).Value) And CoGiatri(BangNhapdiemgoc.Rows(i).Cells(1).Value) And CoGiatri(BangNhapdiemgoc.Rows(i).Cells(2).Value)) Then
                sdg += 1
            Else
                Exit For
            End If
        Next
        For i = 0 To BangNhappvigoc.RowCount - 1
            If (CoGiatri(BangNhappvigoc.Rows(i).Cells(0).Value) And CoGiatri(BangNhappvigoc.Rows(i).Cells(1).Value) And CoGiatri(BangNhappvigoc.Rows(i).Cells(2).Value)) Then
                npvi += 1
            Else
                Exit For
            End If
        Next
        For i = 0 To BangNhapgocdo.RowCount - 1
            If (CoGiatri(BangNhapgocdo.Rows(i).Cells(0).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(1).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(2).Value) And CoGiatri(BangNhapgocdo.Rows(i).Cells(3).Value)) Then
                ngoc += 1
            Else
                Exit For
            End If
        Next
        For i = 0 To BangNhapcanhdo.RowCount - 1
            If (CoGiatri(BangNhapcanhdo.Rows(i).Cells(0).Value) And CoGiatri(BangNhapcanhdo.Rows(i).Cells(1).Value) And CoGiatri(BangNhapcanhdo.Rows(i).Cells(2).Value)) Then
                ncanh += 1
            Else
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the counted rows into goc, canh and pvi, which must already hold at least ngoc, ncanh
    ''' and npvi elements. Under On Error Resume Next a failing statement is skipped, so the
    ''' affected fields keep whatever they held before.
    ''' </summary>
    Private Sub DocTriDo()
        ' doc tri do tu bang tri do
        On Error Resume Next
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                goc(i).dt = BangNhapgocdo.Rows(i).Cells(0).Value.ToString
                goc(i).dg = BangNhapgocdo.Rows(i).Cells(1).Value.ToString
                goc(i).dp = BangNhapgocdo.Rows(i).Cells(2).Value.ToString
                ' TimDiemMoi-independent parsing: TachXau is given the trimmed angle text and the
                ' first three MangXau entries are read as degrees, minutes and seconds. Val gives
                ' 0 for a missing or non-numeric part. For example, 30 15 36 gives 30 + 15/60 +
                ' 36/3600 = 30.26 degrees, about 0.52814 rad.
                dong = Trim(BangNhapgocdo.Rows(i).Cells(3).Value.ToString)
                TachXau(dong)
                de = Val(MangXau(0))
                mi = Val(MangXau(1))
                se = Val(MangXau(2))
                goc(i).rad = (de + mi / 60 + se / 3600) * Pi / 180
            Next i
        End If
        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                canh(i).dd = BangNhapcanhdo.Rows(i).Cells(0).Value.ToString
                canh(i).dc = BangNhapcanhdo.Rows(i).Cells(1).Value.ToString
                ' Val turns a non-numeric length into 0 instead of raising an error.
                canh(i).s = Val(BangNhapcanhdo.Rows(i).Cells(2).Value)
            Next i
        End If

        If npvi <> 0 Then
            For i = 0 To npvi - 1
                pvi(i).dd = BangNhappvigoc.Rows(i).Cells(0).Value.ToString
                pvi(i).dc = BangNhappvigoc.Rows(i).Cells(1).Value.ToString
                ' Azimuths use the same degree-minute-second parsing as the angles above.
                dong = Trim(BangNhappvigoc.Rows(i).Cells(2).Value.ToString)
                TachXau(dong)
                de = Val(MangXau(0))
                mi = Val(MangXau(1))
                se = Val(MangXau(2))
                pvi(i).rad = (de + mi / 60 + se / 3600) * Pi / 180
            Next i
        End If
    End Sub

    ''' <summary>
    ''' diem must start with exactly the sdg control points, with UBound(diem) = sdg - 1, so that
    ''' each ReDim Preserve opens the slot at index nd. Each endpoint name from the angles,
    ''' distances and azimuths is searched among the names so far. A match jumps to the numbered
    ''' label past the append; otherwise the name is appended. A repeated name therefore enters only
    ''' once, in first-seen order.
    ''' </summary>
    Private Sub TimDiemMoi()
        ' tim ten cua cac diem moi
        On Error GoTo loi
        nd = sdg
        If ngoc <> 0 Then
            For i = 0 To ngoc - 1
                For j = 0 To nd - 1
                    If goc(i).dt = diem(j).Ten Then GoTo 1
                Next j
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = goc(i).dt
                nd += 1
1:
                For j = 0 To nd - 1
                    If goc(i).dg = diem(j).Ten Then GoTo 2
                Next j
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = goc(i).dg
                nd += 1
2:
                For j = 0 To nd - 1
                    If goc(i).dp = diem(j).Ten Then GoTo 3
                Next j
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = goc(i).dp
                nd += 1
3:
            Next i
        End If

        If ncanh <> 0 Then
            For i = 0 To ncanh - 1
                For j = 0 To nd - 1
                    If canh(i).dd = diem(j).Ten Then GoTo 4
                Next j
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = canh(i).dd
                nd += 1
4:
                For j = 0 To nd - 1
                    If canh(i).dc = diem(j).Ten Then GoTo 5
                Next j
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = canh(i).dc
                nd += 1
5:
            Next i
        End If

        If npvi <> 0 Then
            For i = 0 To npvi - 1
                For j = 0 To nd - 1
                    If pvi(i).dd = diem(j).Ten Then GoTo 6
                Next j
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = pvi(i).dd
                nd += 1
6:
                For j = 0 To nd - 1
                    If pvi(i).dc = diem(j).Ten Then GoTo 7
                Next j
                ReDim Preserve diem(UBound(diem) + 1)
                diem(nd).Ten = pvi(i).dc
                nd += 1
7:
            Next i
        End If

        ' New points are moved to the front with ma = 0, and the control points are rewritten
        ' after them from the grid with their coordinates and ma = 1. Example: control points A
        ' and B (sdg = 2) and observations naming P and then Q give A, B, P, Q with nd = 4 and sdm
        ' = 2, which becomes P, Q, A, B. The copy reads index i + sdg, which has not yet been
        ' overwritten, so it also works when sdm exceeds sdg.
        sdm = nd - sdg
        For i = 0 To sdm - 1
            diem(i).Ten = diem(i + sdg).Ten
            diem(i).ma = 0
        Next i
        For i = sdm To sdg + sdm - 1
            diem(i).Ten = BangNhapdiemgoc.Rows(i - sdm).Cells(0).Value
            diem(i).X = BangNhapdiemgoc.Rows(i - sdm).Cells(1).Value
            diem(i).Y = BangNhapdiemgoc.Rows(i - sdm).Cells(2).Value
            diem(i).ma = 1
        Next i
        Exit Sub
' Any runtime error in the search or the reordering lands here, and Coloi is set to mark the
' failure.
loi:
        Coloi = True
        MsgBox("Không tìm thấy tên điểm mới, đề nghị kiểm tra lại tên điểm.", MsgBoxStyle.Critical, "Thông báo lỗi")
        Exit Sub
    End Sub

    ''' <summary>
    ''' A name that occurs exactly once across all four grids links to no other observation and is
    ''' reported as mistyped. For each point, k counts matches in the control-point name column,
    ''' azimuth columns 0–1, angle columns 0–2 and distance columns 0–1, while jj, kk and dong keep
    ''' the last match. Every row is scanned, not only the counted ones, and the cells are trimmed
    ''' before comparison while diem names are not.
    ''' </summary>
    Private Sub KiemtraTendiem()
        ' kiem tra toan bo ten diem da nhap trong bang tri do dung hay sai
        For ii = 0 To nd - 1
            jj = 0
            kk = 0
            dong = ""
            k = 0
            For i = 0 To BangNhapdiemgoc.RowCount - 1
                If Trim(Convert.ToString(BangNhapdiemgoc.Rows(i).Cells(0).Value)) = diem(ii).Ten Then
                    jj = i
                    kk = 0
                    dong = "bangdiemgoc"
                    k += 1
                End If
            Next i
            For i = 0 To BangNhappvigoc.RowCount - 1
                For j = 0 To 1
                    If Trim(Convert.ToString(BangNhappvigoc.Rows(i).Cells(j).Value)) = diem(ii).Ten Then
                        jj = i
                        kk = j
                        dong = "bangpvigoc"
                        k += 1
                    End If
                Next j
            Next i
            For i = 0 To BangNhapgocdo.RowCount - 1
                For j = 0 To 2
                    If Trim(Convert.ToString(BangNhapgocdo.Rows(i).Cells(j).Value)) = diem(ii).Ten Then
                        jj = i
                        kk = j
                        dong = "banggocdo"
                        k += 1
                    End If
                Next j
            Next i
            For i = 0 To BangNhapcanhdo.RowCount - 1
                For j = 0 To 1
                    If Trim(BangNhapcanhdo.Rows(i).Cells(j).Value) = diem(ii).Ten Then
                        jj = i
                        kk = j
                        dong = "bangcanhdo"
                        k += 1
                    End If
                Next j
            Next i

            ' Only the first single-use name is reported: Coloi is set, the cell is selected and
            ' SSTab1 switches to that grid's tab (0 control points, 1 azimuths, 2 angles, 3
            ' distances), and then the check ends.
            If k = 1 Then
                Coloi = True
                If dong = "bangdiemgoc" Then
                    MsgBox("Điểm " & BangNhapdiemgoc.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhapdiemgoc.CurrentCell = BangNhapdiemgoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 0
                    Exit Sub
                ElseIf dong = "bangpvigoc" Then
                    MsgBox("Điểm " & BangNhappvigoc.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhappvigoc.CurrentCell = BangNhappvigoc.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 1
                    Exit Sub
                ElseIf dong = "banggocdo" Then
                    MsgBox("Điểm " & BangNhapgocdo.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhapgocdo.CurrentCell = BangNhapgocdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 2
                    Exit Sub
                ElseIf dong = "bangcanhdo" Then
                    MsgBox("Điểm " & BangNhapcanhdo.Rows(jj).Cells(kk).Value.ToString & " nhập sai tên, đề nghị kiểm tra lại", MsgBoxStyle.Information, "Thông báo")
                    BangNhapcanhdo.CurrentCell = BangNhapcanhdo.Rows(jj).Cells(kk)
                    SSTab1.SelectedIndex = 3
                    Exit Sub
                End If
            End If
        Next ii
    End Sub

    ''' <summary>
    ''' Corrects each measured distance only when Check1 is checked and there are distances;
    ''' otherwise canh keeps the lengths read by DocTriDo. ds1 and ds2 are resized and zeroed on
    ''' each call.
    ''' </summary>
    Private Sub CaiChinhTriDo()
        ' cai chinh tri do goc, canh, pvi
        'dung he do cao thuc trac
        On Error GoTo loi
        ReDim ds1(ncanh), ds2(ncanh)
        ' H gets one slot per point index. Heights are matched to diem by name, so a later height
        ' row for the same name overrides an earlier one, and points with no row keep 0.
        If OptTungdiem.Checked Then ReDim H(sdg + sdm)
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then
            If OptTungdiem.Checked Then
                For i = 0 To BangNhapdocao.RowCount - 1
                    For k = 0 To sdg + sdm - 1
                        If diem(k).Ten = Trim(Convert.ToString(BangNhapdocao.Rows(i).Cells(0).Value)) Then
                            H(k) = Val(BangNhapdocao.Rows(i).Cells(1).Value)
                        End If
                    Next k
                Next i
            End If
            Ho = Val(txtHo.Text)                'cao do giai tich
            For jj = 0 To ncanh - 1
                ' dc is called with the two endpoint names, and id and ic are then used as their
                ' indexes into diem and H.
                dc(canh(jj).dd, canh(jj).dc)    'tim id va ic
                If OptTungdiem.Checked Then
                    Hm = (H(id) + H(ic)) / 2
                Else
                    Hm = Val(txtHm.Text)                'cao do thuc trac
                End If
                ' The sum of the two Y values is reduced by 1000000, which is the mean after
                ' 500000 is taken from each.
                Ym = (diem(id).Y + diem(ic).Y - 1000000) / 2
                ' The length is read again from the grid, not from canh(jj).s, so running the
                ' correction twice does not compound it.
                s = Val(BangNhapcanhdo.Rows(jj).Cells(2).Value) 'toa do giai tich
                ' The height correction scales with the length and is negative when Hm is above
                ' Ho.
                ds1(jj) = -s * (Hm - Ho) / Rm       'so hieu chinh chenh cao 
                ' Example with s = 1000 and Ym = 100000: Ym squared divided by 81153800000000 is
                ' about 0.0001232. GAUSS then adds about 0.1232, UTM 6* about -0.2768 and UTM 3*
                ' about 0.0232. Any other projection text leaves ds2 at 0.
                Select Case CboPhepchieu.Text
                    Case Is = "GAUSS"
                        ds2(jj) = s * Ym * Ym / (81153800000000)  'so cai chinh chenh cao do ko bang ng chieu
                    Case Is = "UTM 6*"
                        ds2(jj) = s * (Ym * Ym / (81153800000000) - 0.0004)
                    Case Is = "UTM 3*"
                        ds2(jj) = s * (Ym * Ym / (81153800000000) - 0.0001)
                End Select
                canh(jj).s = s + ds1(jj) + ds2(jj) 'toa do thuc trac
            Next jj
        End If
        Exit Sub
' Unlike TimDiemMoi, this handler only shows a message and leaves Coloi unchanged.
loi:
        MsgBox("Có lỗi khi cải chính trị đo, kiểm tra lại thông số cải chính", MsgBoxStyle.Critical, "Thông báo lỗi")
        Exit Sub
    End Sub
End Class
