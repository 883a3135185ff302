' Simulates a GPS baseline survey from known plane coordinates. Each point's plane x, y and height
' is converted to geodetic B, L, then to geocentric XYZ, then shifted by XYZ_VN2000toXYZ_WGS84 and
' converted back so that B and L can be shown as degree-minute-second strings. Each baseline
' vector is the difference of two such points plus random millimetre noise, with random precision
' figures attached. Closed triangles are then found among the baselines, and their misclosures are
' computed. All results go into module-level arrays (diem, canh, Baseline, tgiac) and counters
' that InKQBS and XemDoHinh read at the end, so points must be converted before baselines and
' baselines built before triangles.
Imports System.Runtime.InteropServices
Imports AxVECAD_OCXLib
Imports System.Data.OleDb

Partial Class frmMakeGPS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' It returns early, leaving only tgiac cleared, when there is too little data or no license is
    ''' found.
    ''' </summary>
    Private Sub mnuCal_Click(sender As Object, e As EventArgs) Handles mnuCal.Click
        Dim a, b, n, mXY, Bd, Ld, B0 As Double
        Dim Rand As New Random()

        ' The triangle list is reset before any check, so an aborted run leaves it empty with a
        ' single unused slot.
        ntgiac = 0
        ReDim tgiac(0)
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0

        Soluong()
        ' Three points and three baselines are the least that can form one triangle.
        If ndiem < 3 Or ncanh < 3 Then
            MsgBox("Không đủ dữ liệu tính toán. Vui lòng nhập số liệu đầy đủ.", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If

        ' The trial message shows only when both FindKey and FindSerial return False; And
        ' evaluates both calls even when the first already succeeds.
        If FindKey() = False And FindSerial() = False Then
            MsgBox("Bạn đang dùng ở chế độ dùng thử." & vbCrLf & _
                   "Phải đăng ký bản quyền mới xử dụng được module này." & vbCrLf & vbCrLf & _
                   "Xin vui lòng cắm khoá cứng hoặc" & vbCrLf & _
                   "   đăng ký bản quyền sử dụng.", MsgBoxStyle.Information, "Thông báo")
            If MsgBox("Bạn muốn đăng ký bản quyền sử dụng không ?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                frmDangky.ShowDialog()
            End If
            Exit Sub
        End If

        ' Both arrays get one slot more than the counts, so index ndiem and index ncanh stay
        ' unused; the loops below run from 0 to count minus 1.
        ReDim diem(0 To ndiem)
        ReDim canh(0 To ncanh)

        For i = 0 To ndiem - 1
            diem(i).Ten = Trim(BangNhapxyh.Rows(i).Cells(0).Value.ToString)
            diem(i).X2D = BangNhapxyh.Rows(i).Cells(1).Value
            diem(i).Y2D = BangNhapxyh.Rows(i).Cells(2).Value
            diem(i).h = BangNhapxyh.Rows(i).Cells(3).Value

            ' The fifth column is read only in x,y,h,H mode; in x,y,h mode H2D is filled later
            ' from the computed height.
            If Testxyh.Text = "x,y,h,H" Then
                diem(i).H2D = BangNhapxyh.Rows(i).Cells(4).Value
            End If

            ' A ticked check box in column 5 gives the point zero errors.
            If BangNhapxyh.Rows(i).Cells(5).EditedFormattedValue = True Then
                diem(i).mx2D = 0
                diem(i).my2D = 0
                diem(i).mp2D = 0
                diem(i).mh = 0
            Else
                ' Each error is a whole number of millimetres below the typed limit, converted to
                ' metres, plus a fraction under one millimetre. With a limit of 5, Next gives 0 to
                ' 4, so the error lies in [0, 0.005) m. A limit of 0 makes Next return 0, which
                ' leaves only the fraction.
                diem(i).mx2D = Rand.Next(0, Val(txtmx.Text)) / 1000 + Rand.NextDouble() / 1000
                diem(i).my2D = Rand.Next(0, Val(txtmy.Text)) / 1000 + Rand.NextDouble() / 1000
                diem(i).mh = Rand.Next(0, Val(txtmh.Text)) / 1000 + Rand.NextDouble() / 1000
                ' mx2D 0.003 and my2D 0.004 give mp2D 0.005.
                diem(i).mp2D = Math.Sqrt(diem(i).mx2D * diem(i).mx2D + diem(i).my2D * diem(i).my2D)
            End If

        Next i

        '---------------------------------Nhap Canh------------------------------------------------
        For i = 0 To ncanh - 1
            ' Baselines hold only point names here; they are tied to point coordinates when the
            ' vectors are built.
            canh(i).dd = Trim(BangNhapcanhdo.Rows(i).Cells(0).Value.ToString)
            canh(i).dc = Trim(BangNhapcanhdo.Rows(i).Cells(1).Value.ToString)
        Next i

        '----------------------------------HTQC-------------------------------------
        Zone = txtDo.Text + "°" + txtPhut.Text + "'"
        ' a and b are the WGS-84 semi-axes, and the same pair is used on both sides of the datum
        ' shift.
        a = 6378137
        b = 6356752.31424783
        ' The entry 3* selects scale 0.9999; any other entry gives 0.9996.
        If CboMuichieu.Text = "3*" Then
            n = 0.9999
        Else
            n = 0.9996
        End If

        ' String plus Double adds numerically: 105 and 45 give 105.75 degrees, about 1.84569 rad.
        B0 = txtDo.Text + txtPhut.Text / 60
        B0 = B0 * Math.PI / 180

        For i = 0 To ndiem - 1
            ' Each conversion returns numbers separated by spaces; Val reads them with a dot as
            ' the decimal separator whatever the culture.
            mdString.MangXau = Split(XYtoBL(a, b, n, diem(i).X2D, diem(i).Y2D, B0), " ")
            mdTransfer.B = Val(mdString.MangXau(0))
            mdTransfer.L = Val(mdString.MangXau(1))

            If Testxyh.Text = "x,y,h" Then
                mdString.MangXau = Split(BLHtoXYZ(a, b, mdTransfer.B, mdTransfer.L, diem(i).h), " ")
            Else
                mdString.MangXau = Split(BLHtoXYZ(a, b, mdTransfer.B, mdTransfer.L, diem(i).H2D), " ")
            End If

            mdTransfer.X = Val(mdString.MangXau(0))
            mdTransfer.Y = Val(mdString.MangXau(1))
            mdTransfer.Z = Val(mdString.MangXau(2))

            mdString.MangXau = Split(XYZ_VN2000toXYZ_WGS84(mdTransfer.X, mdTransfer.Y, mdTransfer.Z, False), " ")
            mdTransfer.X = Val(mdString.MangXau(0))
            mdTransfer.Y = Val(mdString.MangXau(1))
            mdTransfer.Z = Val(mdString.MangXau(2))
            ' These exact geocentric coordinates are what the baseline vectors are differenced
            ' from.
            diem(i).X3D = mdTransfer.X
            diem(i).Y3D = mdTransfer.Y
            diem(i).Z3D = mdTransfer.Z

            mdString.MangXau = Split(XYZtoBLH(a, b, mdTransfer.X, mdTransfer.Y, mdTransfer.Z), " ")
            mdTransfer.B = Val(mdString.MangXau(0))
            mdTransfer.L = Val(mdString.MangXau(1))
            mdTransfer.H = Val(mdString.MangXau(2))

            ' Fix truncates toward zero. For 21.5125 degrees it gives 21, then Fix(30.75) = 30
            ' minutes, and 0.75 × 60 = 45 seconds. A negative angle gives negative degrees,
            ' minutes and seconds.
            Bd = mdTransfer.B * 180 / Math.PI
            de = Fix(Bd)
            mi = Fix((Bd - de) * 60)
            mXY = ((Bd - de) * 60 - mi) * 60

            diem(i).B = Format(de, "00") + "° " + Format(mi, "00") + "' " + Format(mXY, "00.00000""")

            Ld = mdTransfer.L * 180 / Math.PI
            de = Fix(Ld)
            mi = Fix((Ld - de) * 60)
            mXY = ((Ld - de) * 60 - mi) * 60
            diem(i).L = Format(de, "00") + "° " + Format(mi, "00") + "' " + Format(mXY, "00.00000""")

            ' Only in x,y,h mode is H2D replaced with the height recovered from the shifted
            ' coordinates.
            If Testxyh.Text = "x,y,h" Then
                diem(i).H2D = mdTransfer.H
            End If

        Next i

        nBaselines = ncanh
        ReDim Baseline(0 To nBaselines)
        ' Array assignment copies the reference, so Baseline and canh name the same array of ncanh
        ' + 1 elements, and everything written below is visible through canh as well.
        Baseline = canh

        For i = 0 To nBaselines - 1
            ' The error-free components are point ic minus point id, as they stand after this
            ' call, in the geocentric frame.
            dc(Baseline(i).dd, Baseline(i).dc)
            Baseline(i).DXbs = diem(ic).X3D - diem(id).X3D
            Baseline(i).DYbs = diem(ic).Y3D - diem(id).Y3D
            Baseline(i).DZbs = diem(ic).Z3D - diem(id).Z3D

            ' Noise is only ever added: with txtms set to 3, each component grows by between 0 and
            ' just under 0.003 m.
            Baseline(i).DX = Baseline(i).DXbs + Rand.Next(0, Val(txtms.Text)) / 1000 + Rand.NextDouble() / 1000
            Baseline(i).DY = Baseline(i).DYbs + Rand.Next(0, Val(txtms.Text)) / 1000 + Rand.NextDouble() / 1000
            Baseline(i).DZ = Baseline(i).DZbs + Rand.Next(0, Val(txtms.Text)) / 1000 + Rand.NextDouble() / 1000

            ' S is the length of the noisy vector, so it differs slightly from the exact distance
            ' between the points.
            Baseline(i).S = Math.Sqrt(Baseline(i).DX * Baseline(i).DX + Baseline(i).DY * Baseline(i).DY + Baseline(i).DZ * Baseline(i).DZ)
            Baseline(i).mS = Rand.Next(0, Val(txtms.Text)) / 1000 + Rand.NextDouble() / 1000
            Baseline(i).RMS = Rand.Next(0, Val(txtRMS.Text)) / 1000 + Rand.NextDouble() / 1000
            ' Next throws ArgumentOutOfRangeException when txtRATIO is below 3. The formatted
            ' fraction is a string that + converts and adds, so Next 5 and NextDouble 0.3712 give
            ' 5.37.
            Baseline(i).RATIO = Rand.Next(3, Val(txtRATIO.Text)) + Format(Rand.NextDouble(), "0.00")
        Next i

        ' Each pair i, j sharing a point is closed by a baseline k linking their free ends; the
        ' direction of j and k decides the sign each takes in the misclosure.
        ntgiac = 0
        For i = 0 To nBaselines - 1
            For j = 0 To nBaselines - 1
                ' Here i runs A to B and j runs B to C, so the third point is the end of j.
                If Baseline(j).dd = Baseline(i).dc Then
                    For k = 0 To nBaselines - 1
                        ' When k runs C to A, the loop A to B to C to A sums to zero for exact
                        ' data, so all three are added.
                        If Baseline(k).dd = Baseline(j).dc And Baseline(k).dc = Baseline(i).dd Then
                            ' The triangles are found once from each starting edge, so a triangle
                            ' is skipped when all three of its point names already appear,
                            ' compared case-insensitively, as whole names of an existing triangle.
                            Dim kt As Boolean = False
                            For ii = 0 To ntgiac - 1
                                xau1 = "|" + tgiac(ii).D1 + "|" + tgiac(ii).D2 + "|" + tgiac(ii).D3 + "|"
                                If InStr(xau1, "|" + Baseline(i).dd + "|", vbTextCompare) > 0 Then
                                    If InStr(xau1, "|" + Baseline(i).dc + "|", vbTextCompare) > 0 Then
                                        If InStr(xau1, "|" + Baseline(j).dc + "|", vbTextCompare) > 0 Then
                                            kt = True
                                        End If
                                    End If
                                End If
                            Next ii
                            If kt = False Then
                                ntgiac = ntgiac + 1
                                ' ReDim Preserve grows the array by one and keeps earlier entries,
                                ' so the array always holds one slot more than ntgiac.
                                ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = Baseline(i).dd
                                tgiac(ntgiac - 1).D2 = Baseline(i).dc
                                tgiac(ntgiac - 1).D3 = Baseline(j).dc
                                tgiac(ntgiac - 1).dX = Baseline(i).DX + Baseline(j).DX + Baseline(k).DX
                                tgiac(ntgiac - 1).dY = Baseline(i).DY + Baseline(j).DY + Baseline(k).DY
                                tgiac(ntgiac - 1).dZ = Baseline(i).DZ + Baseline(j).DZ + Baseline(k).DZ
                                ' fS is the length of the closure vector, and SumS3D is the
                                ' perimeter from the measured lengths.
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX _
                                + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY _
                                + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = Baseline(i).S + Baseline(j).S + Baseline(k).S


                            End If

                        ElseIf Baseline(k).dc = Baseline(j).dc And Baseline(k).dd = Baseline(i).dd Then
                            Dim kt As Boolean = False
                            For ii = 0 To ntgiac - 1
                                xau1 = "|" + tgiac(ii).D1 + "|" + tgiac(ii).D2 + "|" + tgiac(ii).D3 + "|"
                                If InStr(xau1, "|" + Baseline(i).dd + "|", vbTextCompare) > 0 Then
                                    If InStr(xau1, "|" + Baseline(i).dc + "|", vbTextCompare) > 0 Then
                                        If InStr(xau1, "|" + Baseline(j).dc + "|", vbTextCompare) > 0 Then
                                            kt = True
                                        End If
                                    End If
                                End If
                            Next ii
                            If kt = False Then
                                ntgiac = ntgiac + 1
                                ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = Baseline(i).dd
                                tgiac(ntgiac - 1).D2 = Baseline(i).dc
                                tgiac(ntgiac - 1).D3 = Baseline(j).dc
                                ' Here k runs A to C, against the loop direction, so it is
                                ' subtracted.
                                tgiac(ntgiac - 1).dX = Baseline(i).DX + Baseline(j).DX - Baseline(k).DX
                                tgiac(ntgiac - 1).dY = Baseline(i).DY + Baseline(j).DY - Baseline(k).DY
                                tgiac(ntgiac - 1).dZ = Baseline(i).DZ + Baseline(j).DZ - Baseline(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX _
                    + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY _
                                + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = Baseline(i).S + Baseline(j).S + Baseline(k).S

                            End If
                        End If
                    Next k
                ElseIf Baseline(j).dc = Baseline(i).dc Then
                    ' Here i runs A to B and j runs C to B, so j is walked backwards and
                    ' subtracted; the third point is the start of j.
                    For k = 0 To nBaselines - 1
                        ' k runs C to A and is added, giving A to B minus C to B plus C to A.
                        If Baseline(k).dd = Baseline(j).dd And Baseline(k).dc = Baseline(i).dd Then
                            Dim kt As Boolean = False
                            For ii = 0 To ntgiac - 1
                                xau1 = "|" + tgiac(ii).D1 + "|" + tgiac(ii).D2 + "|" + tgiac(ii).D3 + "|"
                                If InStr(xau1, "|" + Baseline(i).dd + "|", vbTextCompare) > 0 Then
                                    If InStr(xau1, "|" + Baseline(i).dc + "|", vbTextCompare) > 0 Then
                                        If InStr(xau1, "|" + Baseline(j).dd + "|", vbTextCompare) > 0 Then
                                            kt = True
                                        End If
                                    End If
                                End If
                            Next ii
                            If kt = False Then
                                ntgiac = ntgiac + 1
                                ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = Baseline(i).dd
                                tgiac(ntgiac - 1).D2 = Baseline(i).dc
                                tgiac(ntgiac - 1).D3 = Baseline(j).dd
                                tgiac(ntgiac - 1).dX = Baseline(i).DX - Baseline(j).DX + Baseline(k).DX
                                tgiac(ntgiac - 1).dY = Baseline(i).DY - Baseline(j).DY + Baseline(k).DY
                                tgiac(ntgiac - 1).dZ = Baseline(i).DZ - Baseline(j).DZ + Baseline(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX _
                                + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY _
                                + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = Baseline(i).S + Baseline(j).S + Baseline(k).S

                            End If

                        ElseIf Baseline(k).dc = Baseline(j).dd And Baseline(k).dd = Baseline(i).dd Then
                            Dim kt As Boolean = False
                            For ii = 0 To ntgiac - 1
                                xau1 = "|" + tgiac(ii).D1 + "|" + tgiac(ii).D2 + "|" + tgiac(ii).D3 + "|"
                                If InStr(xau1, "|" + Baseline(i).dd + "|", vbTextCompare) > 0 Then
                                    If InStr(xau1, "|" + Baseline(i).dc + "|", vbTextCompare) > 0 Then
                                        If InStr(xau1, "|" + Baseline(j).dd + "|", vbTextCompare) > 0 Then
                                            kt = True
                                        End If
                                    End If
                                End If
                            Next ii
                            If kt = False Then
                                ntgiac = ntgiac + 1
                                ReDim Preserve tgiac(0 To UBound(tgiac) + 1)
                                tgiac(ntgiac - 1).D1 = Baseline(i).dd
                                tgiac(ntgiac - 1).D2 = Baseline(i).dc
                                tgiac(ntgiac - 1).D3 = Baseline(j).dd
                                ' k runs A to C, so both j and k are subtracted.
                                tgiac(ntgiac - 1).dX = Baseline(i).DX - Baseline(j).DX - Baseline(k).DX
                                tgiac(ntgiac - 1).dY = Baseline(i).DY - Baseline(j).DY - Baseline(k).DY
                                tgiac(ntgiac - 1).dZ = Baseline(i).DZ - Baseline(j).DZ - Baseline(k).DZ
                                tgiac(ntgiac - 1).fS = Math.Sqrt(tgiac(ntgiac - 1).dX * tgiac(ntgiac - 1).dX _
                                + tgiac(ntgiac - 1).dY * tgiac(ntgiac - 1).dY _
                                + tgiac(ntgiac - 1).dZ * tgiac(ntgiac - 1).dZ)
                                tgiac(ntgiac - 1).SumS3D = Baseline(i).S + Baseline(j).S + Baseline(k).S


                            End If
                        End If
                    Next k
                End If
            Next j
        Next i

        ' Both routines run only after Baseline and tgiac are complete.
        InKQBS()
        XemDoHinh()

    End Sub

End Class
