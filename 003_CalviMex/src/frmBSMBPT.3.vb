' Corrects each edge length in canh by adding a height term ds1 and a projection term ds2 to the
' length read from column 2 of BangNhapcanhdo. Heights come either per point, from BangNhapdocao
' rows matched by name to diem, or as one value from txtHm. Any runtime error jumps to a message
' box, and lengths already corrected stay changed.
Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form

    Private Sub CaiChinhTriDo()
        On Error GoTo Loi
        ReDim ds1(ncanh), ds2(ncanh)
        If OptTungdiem.Checked Then ReDim H(sdg + sdm)
        If Check1.CheckState = CheckState.Checked And ncanh > 0 Then
            If OptTungdiem.Checked Then
                For i = 0 To BangNhapdocao.RowCount - 1
                    For k = 0 To sdg + sdm - 1
                        ' A point whose name matches no row keeps the zero that the ReDim gave its
                        ' H entry.
                        If diem(k).Ten = Trim(BangNhapdocao.Rows(i).Cells(0).Value) Then
                            H(k) = Val(BangNhapdocao.Rows(i).Cells(1).Value)
                            Exit For
                        End If
                    Next k
                Next i
            End If
            Ho = Val(txtHo.Text)
            For jj = 0 To ncanh - 1
                id = canh(jj).id : ic = canh(jj).ic
                If OptTungdiem.Checked Then
                    Hm = (H(id) + H(ic)) / 2
                Else
                    Hm = Val(txtHm.Text)
                End If
                Ym = (diem(id).Y + diem(ic).Y - 1000000.0#) / 2
                s = Val(BangNhapcanhdo.Rows(jj).Cells(2).Value)
                ds1(jj) = -s * (Hm - Ho) / Rm
                ' A projection name outside these three leaves ds2 at zero, so only the height
                ' term is applied.
                Select Case CboPhepchieu.Text
                    Case "GAUSS"
                        ds2(jj) = s * Ym * Ym / 81153800000000.0#
                    Case "UTM 6°"
                        ds2(jj) = s * (Ym * Ym / 81153800000000.0# - 0.0004)
                    Case "UTM 3°"
                        ds2(jj) = s * (Ym * Ym / 81153800000000.0# - 0.0001)
                End Select
                canh(jj).s = s + ds1(jj) + ds2(jj)
            Next jj
        End If
        Exit Sub
Loi:    MsgBox("Có lỗi khi cải chính trị đo, kiểm tra lại thông số cải chính", vbCritical, "Thông báo lỗi")
    End Sub
End Class
