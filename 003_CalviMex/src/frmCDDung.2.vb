' Adjusts a levelling network by least squares, solving for height corrections in millimetres.
' Each observation row is built in a and passed to LPTC. The normal matrix in R is
' Cholesky-factored and inverted in place, in packed upper-triangular storage. Points flagged in C
' fix the datum through their sum. A flagged point whose correction reaches mt is unflagged, and
' the whole solution restarts at CuuVe2. After applying the corrections it computes residuals and
' the unit-weight error mo, then calls SSTP_hi.
Imports System.Drawing.Drawing2D
Imports System.Math
Partial Friend Class frmCDDung
    Inherits System.Windows.Forms.Form

    Private Sub TinhToanMaTran()
        On Error Resume Next

        ' Points below nxd start outside the datum set (C=0); all others start inside it (C=1).
        For i = 0 To nd - 1 Step 1
            If (i < nxd) Then
                C(i) = 0
            Else
                C(i) = 1
            End If
        Next
CuuVe2:
        For i = 0 To nd - 1 Step 1
            ' Element (i,j) of the upper triangle sits at i+ir(j), and j runs to nd so the
            ' right-hand-side column is cleared too.
            For j = i To nd Step 1
                R(i + ir(j)) = 0
            Next
        Next
        For i = 0 To ndo - 1 Step 1
            For j = 0 To nd Step 1 : a(j) = 0 : Next

            st(trido(i).ds, trido(i).dt)
            If (i1 < nd) Then a(i1) = -1.0#
            If (i2 < nd) Then a(i2) = 1.0#
            ' The misclosure is in mm, computed minus observed: heights 10.000 and 10.012 with hi
            ' 0.010 give 2.
            a(nd) = ((diem(i2).H - diem(i1).H) - trido(i).hi) * 1000
            LPTC()
        Next
        For i = 0 To nd - 1 Step 1
            For j = i To nd - 1 Step 1
                ' Adds the rank-one term C·Cᵀ so the matrix becomes invertible despite the free
                ' datum.
                R(i + ir(j)) = R(i + ir(j)) + C(i) * C(j)
            Next
        Next
        ProgressBar1.Value = 50
        'Phan_tich_Cholevski:
        For i = 0 To nd Step 1
            For j = i - 1 To 0 Step -1
                R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
            Next
            ' Column nd is the right-hand side, so it gets the forward substitution but no square
            ' root.
            If (i < nd) Then R(ir(i) + i) = Sqrt(R(ir(i) + i))
            For j = i + 1 To nd - 1 Step 1
                For k = 0 To i - 1 Step 1
                    R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                Next k
                R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
            Next j
        Next i
        For i = nd - 1 To 0 Step -1
            For j = i To nd - 1 Step 1 : a(j) = 0 : Next
            'Phan_tich_ma_tran_nguoc:
            For j = nd - 1 To i Step -1
                If (j = i) Then
                    ' Builds row i of the inverse from the factor, last index first, using inverse
                    ' entries already stored for rows below i.
                    a(j) = 1.0# / (R(ir(i) + i) ^ 2)
                    For k = i + 1 To nd - 1 Step 1
                        a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
                    Next
                Else
                    For k = i + 1 To nd - 1 Step 1
                        If (k >= j) Then
                            a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                        Else
                            a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                        End If
                    Next
                End If
            Next j
            For j = nd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next
        Next i
        s = 0
        For i = 0 To nd - 1 Step 1 : s = s + C(i) : Next
        For i = 0 To nd - 1 Step 1
            For j = i To nd - 1 Step 1
                ' Removes the 1/s² that the datum term added to every entry: with 4 flagged
                ' points, each entry drops by 1/16.
                R(i + ir(j)) = R(i + ir(j)) - 1 / (s * s)
            Next
        Next
        For i = 0 To nd - 1 Step 1
            X(i) = 0
            For j = 0 To nd - 1 Step 1
                If (j >= i) Then
                    ' X = −Q·b in mm, where the lower half of the symmetric Q is read through its
                    ' mirrored upper entry.
                    X(i) = X(i) - R(i + ir(j)) * R(j + ir(nd))
                Else
                    X(i) = X(i) - (R(ir(i) + j) * R(j + ir(nd)))


                End If
            Next
        Next
        maxH = 0
        For i = 0 To nd - 1 Step 1
            If (Abs(X(i)) >= maxH And C(i) = 1) Then maxH = Abs(X(i)) : imaxH = i
        Next

        kt = 0
        dem = 0
        For i = 0 To nd - 1 Step 1 : dem = dem + C(i) : Next
        ' Unflags the flagged point with the largest correction if it reaches mt, then restarts;
        ' with two or fewer flagged points, the network is rejected.
        If (maxH >= mt And C(imaxH) = 1) Then C(imaxH) = 0 : kt = 1
        If (dem <= 2 And kt = 1) Then Beep() : MsgBox(" Lưới có sở không đảm bảo kỹ thuật ", MsgBoxStyle.Information, Me.Text) : Coloi = True : Exit Sub

        If (kt <> 0) Then GoTo CuuVe2

        For i = 0 To nd - 1 Step 1
            ' Corrections are in mm, heights in metres.
            diem(i).H = diem(i).H + X(i) / 1000
        Next

        ' Kiem tra sai so trong truong
        For i = 0 To ndo - 1 Step 1
            st(trido(i).ds, trido(i).dt)
            V(i) = ((diem(i2).H - diem(i1).H) - trido(i).hi) * 1000
        Next

        mo = 0
        For i = 0 To ndo - 1 Step 1 : mo = mo + (V(i) * V(i)) / (trido(i).sn) : Next
        If (ndo + 1 <= nd) Then
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", MsgBoxStyle.Information, "Thông báo")
            Coloi = True
            Exit Sub
        Else
            ' Redundancy is ndo − nd + 1 because the datum takes one condition rather than a fixed
            ' point.
            mo = Sqrt(mo / ((ndo - nd) + 1))
            ProgressBar1.Value = 70
        End If


        maxH = 0
        For i = 0 To nd - 1 Step 1
            ' The largest diagonal of the inverse marks the worst-determined point.
            If (R(i + ir(i)) > maxH) Then maxH = R(i + ir(i)) : imaxH = i
        Next
        SSTP_hi()
        maxhij = 0
        For i = 0 To ndo - 1 Step 1
            If (P(i) > maxhij) Then maxhij = P(i) : imaxhij = i
        Next

        ProgressBar1.Value = 80
    End Sub
End Class
