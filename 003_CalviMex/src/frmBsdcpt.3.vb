' Adjusts a network of height-difference observations by least squares. TinhDoCaoGanDung first
' chains approximate heights outward from points flagged known. TinhToanMaTran then forms the
' normal equations through LPTC, solves them with a Cholesky factor and overwrites the packed
' matrix R with their inverse. It then corrects the heights, computes residuals and the
' unit-weight error, and calls SSTP_hi for each observation's quadratic form. Every step locates
' observation endpoints through st, which leaves its result in the shared i1 and i2, and failures
' set Coloi and show a message.
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Stores in the shared i1 and i2 the indices of the first points named Diemsau and Diemtruoc.
    ''' A name with no match leaves the earlier index in place.
    ''' </summary>
    Private Sub st(ByRef Diemsau As String, ByRef Diemtruoc As String)
        On Error Resume Next
        Dim i, j As Integer
        For i = 0 To nd - 1
            If diem(i).ten = Diemsau Then
                i1 = i
                Exit For
            End If
        Next

        For i = 0 To nd - 1
            If diem(i).ten = Diemtruoc Then
                i2 = i
                Exit For
            End If
        Next
    End Sub
    Private Sub TinhDoCaoGanDung()
        ' Tinh do cao gan dung cac diem moi 
        On Error Resume Next
        Dim i As Integer
        Dim Tcu As Integer
        T = 0
        ' Each pass propagates heights across observations with exactly one endpoint flagged ma =
        ' 1. If point i1 is known with H = 10.000 and hi = 1.250, point i2 gets 11.250; the
        ' reverse case subtracts hi. T counts the points fixed so far, and a pass that adds none
        ' before T reaches nxd means some points cannot be reached.
        Do
            Tcu = T
            For i = 0 To ndo - 1
                st(trido(i).ds, trido(i).dt)
                If diem(i1).ma + diem(i2).ma = 1 Then
                    If diem(i1).ma = 1 Then
                        diem(i2).H = diem(i1).H + trido(i).hi
                        diem(i2).ma = 1
                        T = T + 1
                    Else
                        diem(i1).H = diem(i2).H - trido(i).hi
                        diem(i1).ma = 1
                        T = T + 1
                    End If
                End If

            Next
            If T = Tcu And T < nxd Then
                Coloi = True
                MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", vbCritical, "Thông báo lỗi")
                Exit Do
            End If
        Loop Until T = nxd
    End Sub
    Private Sub LPTC()
        For ii = 0 To nxd - 1
            For jj = ii To nxd
                ' Adds a·aᵀ/sn into the upper triangle of the packed R, with row ii and column jj
                ' at ii + ir(jj). jj runs to nxd, so the misclosure column is accumulated too. The
                ' weight comes from trido(i), where i is the caller's loop variable.
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) / trido(i).sn
            Next
        Next

    End Sub
    ''' <summary>
    ''' Runs after R holds the inverse. For each observation it builds the coefficient vector and
    ''' sums aᵀRa into P(i), reading the stored upper triangle with indices swapped when j ≥ k.
    ''' </summary>
    Private Sub SSTP_hi()
        On Error Resume Next
        ' tinh so sieu tam phuong cua hi 
        For i = 0 To ndo - 1
            For j = 0 To nxd

                a(j) = 0
            Next
            st(trido(i).ds, trido(i).dt)
            ' Only indices below nxd get coefficients, so points at nxd or above act as fixed.
            If i1 < nxd Then
                a(i1) = -1
            End If

            If i2 < nxd Then
                a(i2) = 1
            End If
            P(i) = 0
            For j = 0 To nxd - 1
                s = 0
                For k = 0 To nxd - 1
                    If j < k Then
                        s = s + a(k) * R(j + ir(k))

                    Else
                        s = s + a(k) * R(k + ir(j))

                    End If
                Next
                P(i) = P(i) + s * a(j)
            Next

        Next

    End Sub
    Private Sub TinhToanMaTran()
        On Error GoTo l
        For i = 0 To ndo - 1
            For j = 0 To nxd

                a(j) = 0
            Next
            st(trido(i).ds, trido(i).dt)
            If i1 < nxd Then
                a(i1) = -1
            End If

            If i2 < nxd Then
                a(i2) = 1
            End If
            ' Misclosure in millimetres: with H(i2) − H(i1) = 1.2485 and hi = 1.250, a(nxd) =
            ' −1.5.
            a(nxd) = (diem(i2).H - diem(i1).H - trido(i).hi) * 1000
            LPTC()

        Next
        ProgressBar1.Value = 30
        'Phan giai choleszki 
        For i = 0 To nxd
            ' Forms the upper Cholesky factor in place. The diagonal loses the squares of the
            ' entries above it in its column, and each off-diagonal loses the column dot product
            ' and is then divided by the diagonal. The augmented column nxd is reduced the same
            ' way, but its diagonal is not square-rooted.
            For j = i - 1 To 0 Step -1
                R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
            Next
            If i < nxd Then
                R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
            End If
            For j = i + 1 To nxd
                For k = 0 To i - 1
                    R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                Next
                R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
            Next
        Next

        ProgressBar1.Value = 40
        ' Giai he thuc chuyen 
        For i = nxd - 1 To 0 Step -1
            ' Back substitution on the factor, using the reduced right-hand column with its sign
            ' flipped.
            s = -R(ir(nxd) + i)
            m = nxd - 1
            n = nxd - 1
            While n - i > 0
                s = s - R(ir(n) + i) * X(m)
                m = m - 1
                n = n - 1
            End While
            X(i) = s / R(ir(i) + i)
        Next i
        ProgressBar1.Value = 50
        'giai he thuc phan bu de tinh hieu chinh 
        For i = nxd - 1 To 0 Step -1
            ' Builds row i of the inverse in a before writing it back, because the formulas still
            ' read row i of the factor through R(ir(k) + i), while rows below it already hold
            ' inverse values. Descending j makes a(k) for k > i ready before the diagonal is
            ' computed.
            For j = i To nxd - 1
                a(j) = 0
            Next
            For j = nxd - 1 To i Step -1
                If j = i Then
                    a(j) = 1 / R(ir(i) + i) ^ 2
                    For k = i + 1 To nxd - 1
                        a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
                    Next
                Else
                    For k = i + 1 To nxd - 1
                        If k < j Then
                            a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                        Else
                            a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                        End If
                    Next
                End If
            Next

            For j = nxd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next

        Next
        ProgressBar1.Value = 60
        For i = 0 To nxd - 1
            ' X is in millimetres, so dividing by 1000 gives metres.
            diem(i).H = diem(i).H + X(i) / 1000
        Next

        ProgressBar1.Value = 65
        ' Tinh so hieu chinh 

        For i = 0 To ndo - 1
            st(trido(i).ds, trido(i).dt)
            V(i) = (diem(i2).H - diem(i1).H - trido(i).hi) * 1000

        Next
        ProgressBar1.Value = 70
        ' tinh sai so 

        mo = 0
        For i = 0 To ndo - 1
            mo = mo + V(i) * V(i) / trido(i).sn
        Next
        ' The division below needs more observations than unknowns.
        If ndo > nxd Then

        Else
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", vbInformation, "Thông báo")
            Coloi = True
            Exit Sub
        End If
        If ndo > nxd Then

        Else
            MsgBox("Lưới không đủ trị đo thừa để kiểm tra lại lưới", vbInformation, "Thông báo")
            Coloi = True
            Exit Sub
        End If
        ' Unit-weight error: a weighted sum of 8 with ndo − nxd = 2 gives mo = 2.
        mo = Math.Sqrt(mo / (ndo - nxd))

        'tim hi co sai so hieu chinh lon nhat 
        maxH = 0
        ' The inverse's diagonal holds each height's cofactor; the largest and its index are kept.
        For i = 0 To nxd - 1
            If R(i + ir(i)) > maxH Then
                maxH = R(i + ir(i))
                imaxH = i
            End If
        Next

        'tinh SSTP hi
        SSTP_hi()

        'tim SSTP hi lon nhat 
        maxhij = 0
        For i = 0 To ndo - 1
            If P(i) > maxhij Then
                maxhij = P(i)
                imaxhij = i
            End If
        Next

        ProgressBar1.Value = 80
        Exit Sub
l:
        ' Any runtime error in the adjustment lands here and flags the computation as failed.
        Coloi = True
        MsgBox("Có lỗi trong tính toán, đề nghị kiểm tra lại số liệu.", vbCritical, "Thông báo lỗi")
    End Sub

End Class
