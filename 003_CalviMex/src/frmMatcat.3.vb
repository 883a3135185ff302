' Builds the point lists for one cross-section row of the grids, ordered from the outermost left
' point, through the center point, to the outermost right point. Stn gets the horizontal gap from
' each point to the one before it, Htn the elevations, Ma the codes and Mota the descriptions.
' Left grids are read from the last column down to column 0, the center comes from the BangTD row,
' and right grids are read from column 0 upward. OptTN_KCle decides whether distance cells hold
' gaps between neighbours or distances from the center. The routine only appends to the arrays and
' increments nt and np, so callers must reset them before each row.
Partial Class frmMatcat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running 1-based point index shared by the distance pass and the elevation pass; it is reset
    ''' to 0 before each pass.
    ''' </summary>
    Dim ii%
    ''' <summary>
    ''' Elevations in point order; it must enter with upper bound 0 so that each ReDim makes the new
    ''' upper bound equal ii.
    ''' </summary>
    Dim Htn#()
    ''' <summary>
    ''' Point codes aligned with Htn; the center point's slot stays empty.
    ''' </summary>
    Dim Ma$()

    ''' <summary>
    ''' Also fills Stn and Mota, which must likewise start at upper bound 0, with index 0 unused.
    ''' </summary>
    Private Sub MaxMinTN(ByVal row As Integer)
        On Error Resume Next

        Dim Max, Min As Double
        Max = 0
        Min = 0
        CongdonTNmax = 0
        ' Distance extremes start from the left cell nearest the center rather than 0, so a row
        ' whose distances are all positive still gets a real minimum.
        KcachleTNmax = Val(DataSTrai.Rows.Item(row).Cells.Item(0).Value)
        KcachleTNmin = Val(DataSTrai.Rows.Item(row).Cells.Item(0).Value)
        CaodoTNmax = Val(DataHTrai.Rows.Item(row).Cells.Item(0).Value)
        CaodoTNmin = Val(DataHTrai.Rows.Item(row).Cells.Item(0).Value)

        '-----So Sanh Khoang Cach đến mép trái đường Chuẩn-----
        ii = 0
        For j = DataSTrai.ColumnCount - 1 To 0 Step -1
            If DataSTrai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                If OptTN_KCle.Checked Then
                    ii = ii + 1
                    ReDim Preserve Stn(UBound(Stn) + 1)
                    ' The outermost left point has no neighbour further out, so its gap is 0.
                    If ii = 1 Then
                        Stn(ii) = 0
                    Else
                        ' In gap mode, cell j+1 holds the gap between point j+1 and point j, so it
                        ' belongs to point j. Example: with cells 3,5,7, Stn becomes 0,7,5 here
                        ' and then 3 for the center.
                        Stn(ii) = Val(DataSTrai.Rows.Item(row).Cells.Item(j + 1).Value)
                    End If
                    CongdonTNmax = CongdonTNmax + Stn(ii)
                Else
                    ii = ii + 1
                    ReDim Preserve Stn(UBound(Stn) + 1)
                    If ii = 1 Then
                        Stn(ii) = 0
                    Else
                        ' In from-center mode, the gap is the difference of adjacent distances.
                        ' Example: with cells 3,8,15, Stn becomes 0,7,5 and then 3 for the center,
                        ' and Max ends at 15.
                        Stn(ii) = Val(DataSTrai.Rows.Item(row).Cells.Item(j + 1).Value) - Val(DataSTrai.Rows.Item(row).Cells.Item(j).Value)
                    End If
                    If Max < Val(DataSTrai.Rows.Item(row).Cells.Item(j).Value) Then
                        Max = Val(DataSTrai.Rows.Item(row).Cells.Item(j).Value)
                    End If
                End If

                If KcachleTNmax < Val(DataSTrai.Rows.Item(row).Cells.Item(j).Value) Then
                    KcachleTNmax = Val(DataSTrai.Rows.Item(row).Cells.Item(j).Value)
                End If
                If KcachleTNmin > Val(DataSTrai.Rows.Item(row).Cells.Item(j).Value) Then
                    KcachleTNmin = Val(DataSTrai.Rows.Item(row).Cells.Item(j).Value)
                End If
                ' Counts left points without resetting, so the total carries over from earlier
                ' calls.
                nt = nt + 1
            End If
        Next
        '----------Phần toạ độ đường Chuẩn----------
        ii = ii + 1
        ReDim Preserve Stn(UBound(Stn) + 1)
        ' Cell 0 is the gap between the innermost left point and the center in either mode.
        Stn(ii) = Val(DataSTrai.Rows.Item(row).Cells.Item(0).Value)
        CongdonTNmax = CongdonTNmax + Stn(ii)

        '----------Kiểm tra Cộng dồn chọn Max giữa Trái và Phải---------
        Sco = IIf(OptTN_KCle.Checked, CongdonTNmax, Max)

        '-----So Sanh Khoang Cach đến mép phải đường Chuẩn-----
        For j = 0 To DataSPhai.ColumnCount - 1
            ' The first right gap is cell 0 itself; later ones are cell j in gap mode, or cell j
            ' minus cell j-1 otherwise. Example: with from-center cells 4,10, Stn gets 4 and 6 and
            ' Min ends at 10.
            If DataSPhai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                If OptTN_KCle.Checked Then
                    ii = ii + 1
                    ReDim Preserve Stn(UBound(Stn) + 1)
                    Stn(ii) = Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value)
                    CongdonTNmax = CongdonTNmax + Stn(ii)
                Else
                    ii = ii + 1
                    ReDim Preserve Stn(UBound(Stn) + 1)
                    If j = 0 Then
                        Stn(ii) = Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value)
                    Else
                        Stn(ii) = Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value) - Val(DataSPhai.Rows.Item(row).Cells.Item(j - 1).Value)
                    End If
                    ' Despite its name, Min keeps the largest right distance, the right-side
                    ' width.
                    If Min < Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value) Then
                        Min = Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value)
                    End If
                End If
                If KcachleTNmax < Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value) Then
                    KcachleTNmax = Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value)
                End If
                If KcachleTNmin > Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value) Then
                    KcachleTNmin = Val(DataSPhai.Rows.Item(row).Cells.Item(j).Value)
                End If
                np = np + 1
            End If
        Next

        '----------Cach diem dau-----------
        If OptTN_KCle.Checked Then
            CongdonTNmax = CongdonTNmax
        Else
            ' From-center total width is the left width plus the right width. With the examples
            ' above this is 15+10=25, which matches the gap-mode sum 7+5+3+4+6.
            CongdonTNmax = Max + Min
        End If

        '-----------CAO DO DIEM TREN CONG TRINH-------------
        ii = 0
        ' Set when any left point has a code.
        Dim flag As Boolean = False
        For j = DataHTrai.ColumnCount - 1 To 0 Step -1
            If DataHTrai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                If CaodoTNmax < Val(DataHTrai.Rows.Item(row).Cells.Item(j).Value) Then
                    CaodoTNmax = Val(DataHTrai.Rows.Item(row).Cells.Item(j).Value)
                End If
                If CaodoTNmin > Val(DataHTrai.Rows.Item(row).Cells.Item(j).Value) Then
                    CaodoTNmin = Val(DataHTrai.Rows.Item(row).Cells.Item(j).Value)
                End If
                ii = ii + 1
                ' Elevations follow the same left-to-center-to-right order as Stn, so Htn(k) pairs
                ' with Stn(k).
                ReDim Preserve Htn(UBound(Htn) + 1)
                Htn(ii) = Val(DataHTrai.Rows.Item(row).Cells.Item(j).Value)
                ReDim Preserve Ma(UBound(Ma) + 1)
                If DataMaTrai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                    Ma(ii) = DataMaTrai.Rows.Item(row).Cells.Item(j).Value
                End If
                If (Ma(ii) <> "") Then flag = True ' có cọc mốc
                ReDim Preserve Mota(UBound(Mota) + 1)
                If DataMTTrai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                    Mota(ii) = DataMTTrai.Rows.Item(row).Cells.Item(j).Value
                End If
            End If
        Next

        '-------------DIEM GIAY-------------
        ii = ii + 1
        ReDim Preserve Htn(UBound(Htn) + 1)
        ' The center elevation comes from column 2 of BangTD and is left out of the CaodoTN
        ' extremes.
        Htn(ii) = Val(BangTD.Rows.Item(row).Cells.Item(2).Value)
        ' Ma grows here without a value, so the center keeps an empty code.
        ReDim Preserve Ma(UBound(Ma) + 1), Mota(UBound(Mota) + 1)
        Mota(ii) = BangTD.Rows.Item(row).Cells.Item(0).Value

        '-----------CAO DO DIEm TREN CONG TRINH-------------
        For j = 0 To DataHPhai.ColumnCount - 1
            If DataHPhai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                If CaodoTNmax < Val(DataHPhai.Rows.Item(row).Cells.Item(j).Value) Then
                    CaodoTNmax = Val(DataHPhai.Rows.Item(row).Cells.Item(j).Value)
                End If
                If CaodoTNmin > Val(DataHPhai.Rows.Item(row).Cells.Item(j).Value) Then
                    CaodoTNmin = Val(DataHPhai.Rows.Item(row).Cells.Item(j).Value)
                End If
                ii = ii + 1
                ReDim Preserve Htn(UBound(Htn) + 1)
                ' Right-side elevations continue the index after the center, and their codes and
                ' descriptions are copied only from non-empty cells.
                Htn(ii) = Val(DataHPhai.Rows.Item(row).Cells.Item(j).Value)
                ReDim Preserve Ma(UBound(Ma) + 1)
                If DataMaPhai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                    Ma(ii) = DataMaPhai.Rows.Item(row).Cells.Item(j).Value
                End If
                ReDim Preserve Mota(UBound(Mota) + 1)
                If DataMTPhai.Rows.Item(row).Cells.Item(j).Value <> Nothing Then
                    Mota(ii) = DataMTPhai.Rows.Item(row).Cells.Item(j).Value
                End If
            End If
        Next
    End Sub
End Class
