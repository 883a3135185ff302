' Checks traverse routes entered column by column in the Bang3 grid and writes the results as an
' RTF report in the CalviMex folder under the user's documents, which is then opened. For each
' route, the point names are resolved to indices in the shared diem array. The route is matched to
' one of four layouts by which of its end points have an index at or above sdm. Azimuths are
' carried station by station from the angle list goc, and leg lengths come from the distance list
' canh. The summed leg components give the misclosures printed against limits picked by the class
' in CboCapluoi, and coordinates of intermediate points in diem are overwritten along the way.
Imports System.Environment

Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Reads and writes many shared fields: counts such as nd, ngoc, ncanh and sdm, the arrays
    ''' diem, goc, canh and Tuyen, and working values such as al, fx and k. Running it twice
    ''' therefore works on whatever coordinates the previous run left in diem.
    ''' </summary>
    Private Sub cmdKiemtraTuyen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKiemtraTuyen.Click
        ' Any runtime error is passed over and execution continues with the next statement, so the
        ' report is still written even when a step of the computation fails.
        On Error Resume Next
        ' Limits for the chosen network class. They start at zero, so a class text that matches
        ' none of the four cases below is printed with zero limits.
        Dim Sgh, wgh, qgh As Double
        Dim iTuyen As Integer
        ' pvi records whether the azimuth could be carried through the current station.
        ' thieuSoLieu latches true once any angle or distance on the route is missing and stays
        ' set until the next route.
        Dim pvi, thieuSoLieu As Boolean
        ' Collects the recognised names of the current route, each with a leading ", ", for the
        ' report line.
        Dim Tuyen1 As String = ""
        Dim pvDau, pvCuoi, gr As Double
        ' Indices of the start and end points whose known coordinate difference is subtracted from
        ' the summed legs to give the misclosure.
        Dim iDau, iCuoi As Integer

        ' Runs first, ahead of the optional extra steps and of every read of the shared counts and
        ' arrays below.
        DocTriDo()
        'kiem tra tuyen truoc khi tinh
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked And ncanh <> 0 Then
            TinhToaDoGanDung()
            CaiChinhTriDo()
        End If
        ' File number 2 is opened for output, so an earlier report at this path is replaced. The
        ' CalviMex folder under the user's documents has to exist already. A report that cannot be
        ' opened (still open in another program) stops the check with the error.
        Err.Clear()
        FileOpen(2, System.Environment.GetFolderPath(SpecialFolder.Personal) + "\CalviMex\KQKTT.rtf", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub

        ' The RTF header is written directly. It sets Times New Roman as font f0, the page size
        ' and margins in twips, and a footer with a centred PAGE field. Lines carrying Vietnamese
        ' text go through UnicodeToRTF, while pure control lines do not.
        PrintLine(2, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " & "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 " & "{\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        PrintLine(2, UnicodeToRTF("\par }{\b\f0\fs28                KẾT QUẢ KIỂM TRA TUYẾN"))

        PrintLine(2, "\par }{")
        PrintLine(2, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txttenluoi.Text))
        PrintLine(2, "\par }{")
        PrintLine(2, UnicodeToRTF("\par }{\b\f0\fs28 Số liệu khởi tính"))
        ' The counts come from shared fields, so they reflect whatever state the earlier steps
        ' left.
        PrintLine(2, UnicodeToRTF("\par }{\f0\fs28   + Số điểm gốc         : " & CStr(sdg)))
        PrintLine(2, UnicodeToRTF("\par   + Số điểm mới lập   : " & CStr(sdm)))
        PrintLine(2, UnicodeToRTF("\par   + Số phương vị gốc : " & CStr(npvi)))
        PrintLine(2, UnicodeToRTF("\par   + Số góc đo             : " & CStr(ngoc)))
        PrintLine(2, UnicodeToRTF("\par   + Số cạnh đo           : " & CStr(ncanh)))
        PrintLine(2, "\par")
        ' The class text must match exactly, including diacritics. For example, "Cấp 1" gives a
        ' route length limit of 5 km, 10 arc-seconds per square root of the station count for
        ' azimuth, and a relative limit of 1/10000.
        If CboCapluoi.Text = "Hạng IV" Then
            qgh = 10.0#
            wgh = 5.0#
            Sgh = 25000
        End If
        If CboCapluoi.Text = "Cấp 1" Then
            qgh = 5.0#
            wgh = 10.0#
            Sgh = 10000
        End If
        If CboCapluoi.Text = "Cấp 2" Then
            qgh = 3.0#
            wgh = 20.0#
            Sgh = 5000
        End If
        If CboCapluoi.Text = "Kinh vĩ" Then
            qgh = 0.6
            wgh = 60.0#
            Sgh = 2000
        End If

        ' m counts leading columns whose first three cells are all filled. The first column that
        ' fails stops the count, so later filled columns are ignored and a route needs at least
        ' three names to be checked.
        m = 0
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else
                Exit For
            End If
        Next
        ' Each route is processed independently. Only the shared coordinates in diem carry over
        ' from one route to the next.
        For iTuyen = 0 To m - 1     ' kiem tra theo tuyen
            ' k counts recognised points from 1, so the route occupies Tuyen(1) to Tuyen(k) and
            ' Tuyen(0) is unused.
            k = 0
            Tuyen1 = ""
            pvi = False
            thieuSoLieu = False
            ' Rows are read down the column until the first empty cell, so a gap ends the route.
            For j = 0 To Bang3.RowCount - 1   'tao ra tuyen kiem tra
                If Bang3.Rows(j).Cells(iTuyen).Value <> Nothing Then
                    Tendiem = Trim(Bang3.Rows(j).Cells(iTuyen).Value.ToString)
                    ' Linear search by name. The first matching point is used, and a name with no
                    ' match is left out of both Tuyen and Tuyen1, so the printed list and N show
                    ' only recognised points.
                    For ii = 0 To nd - 1
                        If diem(ii).Ten = Tendiem Then
                            Tuyen1 &= ", " & Tendiem
                            k = k + 1
                            Tuyen(k) = ii
                            Exit For
                        End If
                    Next
                Else
                    Exit For
                End If
            Next
            ' The count must be saved here because k is reused as a loop variable in the angle
            ' searches below.
            ntuyen = k
            ' Zero serves as the assumed starting azimuth for the first pass of case 1. The other
            ' cases replace it with an azimuth computed from two fixed points.
            al = 0.0#  'phuong vi truoc tinh toa do
            TongS = 0.0#
            fx = 0.0#       ' kiem tra f(x)=0
            fy = 0.0#       ' kiem tra f(y)=0
            fs = 0.0#       ' kiem tra chieu dai tuyen
            ' Fa is set only in case 4, so the two azimuth closure lines are printed only for
            ' routes of that layout.
            Fa = 0.0#           ' kiem tra so khep phuong vi'
            ' A route with fewer than two recognised points fits none of the four cases below and
            ' is reported as not checked; for no point, Tuyen(ntuyen - 1) would be Tuyen(-1).
            ' truong hop 1: chiem tuyen top cac diem cap cao
            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) < sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm) Then
                iDau = Tuyen(1)
                iCuoi = Tuyen(ntuyen)
                dx = diem(iCuoi).X - diem(iDau).X
                dy = diem(iCuoi).Y - diem(iDau).Y
                ' Azimuth of the chord joining the two fixed end points, from coordinates.
                pvDau = alfa(dx, dy)
                ' Pass 1 only finds the rotation. Pass 2 recomputes the whole route and is the
                ' only pass that adds into fx, fy and TongS.
                For jj = 1 To 2 'lan ket noi truoc va ket noi sau
                    s = 0.0#
                    ' A distance matches its two points in either order, and the first match wins.
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If (Tuyen(1) = id And Tuyen(2) = ic) Or (Tuyen(1) = ic And Tuyen(2) = id) Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next
                    ' A missing or zero length is treated as missing data, and the leg then adds
                    ' nothing.
                    If s = 0.0# Then thieuSoLieu = True
                    ' The first leg starts at the fixed point Tuyen(1) along the current al, and
                    ' overwrites the coordinates of Tuyen(2).
                    diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Math.Cos(al)
                    diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Math.Sin(al)

                    If jj = 2 Then
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If

                    For i = 2 To ntuyen - 1
                        pvi = False
                        For j = 0 To ngoc - 1
                            ' 1 ket noi truoc
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            ' Angle measured from the previous point to the next at this station.
                            ' For example, al = 0.5 and rad = 3.0 give 6.6416, which is at least
                            ' 2π, so al becomes 0.3584 rad.
                            If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                                al = al + goc(j).rad + PI
                                If al >= 2 * PI Then al = al - 2 * PI
                                pvi = True
                                Exit For

                            ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                                ' Same angle recorded in the opposite direction (from next to
                                ' previous), so it is subtracted instead of added.
                                al = al - goc(j).rad + PI
                                If al >= 2 * PI Then al = al - 2 * PI
                                pvi = True
                                Exit For
                            End If
                        Next
                        ' 2 tim buoc khac cap nhat phuong vi
                        If pvi = False Then
                            it = Tuyen(i - 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i + 1)
                            gr = 0.0#
                            dem = 0
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gr = gr + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    ' al + gr − π equals al + gr + π modulo 2π, so both wraps are
                                    ' needed. For example, chained angles of 1.0 and 1.2 give gr =
                                    ' 2.2; with al = 0.5 this is −0.4416, which wraps to 5.8416.
                                    al = al + gr - PI
                                    If al >= 2 * PI Then al = al - 2 * PI
                                    If al < 0 Then al = 2 * PI + al
                                    pvi = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc

                            ' Second try: chain from the next point back round to the previous
                            ' one, which subtracts the summed angles instead.
                            If pvi = False Then  'tim buoc tiep theo
                                it = Tuyen(i + 1)
                                ig = Tuyen(i)
                                ip = Tuyen(i - 1)
                                gr = 0.0#
                                dem = 0
                                Do
                                    dem = dem + 1
                                    For k = 0 To ngoc - 1
                                        If goc(k).it = it And goc(k).ig = ig Then
                                            gr = gr + goc(k).rad
                                            it = goc(k).ip
                                            Exit For
                                        End If
                                    Next
                                    If it = ip Then
                                        al = al - gr + PI
                                        If al >= 2 * PI Then al = al - 2 * PI
                                        If al < 0 Then al = 2 * PI + al
                                        pvi = True
                                        Exit Do
                                    End If
                                Loop Until goc(k).ip = ip Or dem > ngoc


                            End If
                        End If
                        ' No way to carry the azimuth through this station marks the route as
                        ' unverifiable.
                        If pvi = False Then thieuSoLieu = True
                        'tinh toa do
                        s = 0.0#
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then
                                s = canh(j).s
                                Exit For
                            End If

                        Next
                        If s = 0.0# Then thieuSoLieu = True
                        ' Interior legs overwrite the coordinates of the following point in diem.
                        ' The last leg arrives at the fixed end point and is kept in Xc and Yc
                        ' instead, so the known coordinates survive.
                        If i < ntuyen - 1 Then
                            diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                            diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                            If jj = 2 Then
                                fx = fx + s * Math.Cos(al)
                                fy = fy + s * Math.Sin(al)
                                TongS = TongS + s
                            End If

                        Else

                            Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                            Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                            If jj = 2 Then
                                fx = fx + s * Math.Cos(al)
                                fy = fy + s * Math.Sin(al)
                                TongS = TongS + s
                            End If

                        End If

                    Next
                    ' Since every later azimuth is the start plus summed angles, turning the start
                    ' by pvDau − pvCuoi turns the computed chord onto the fixed chord. For
                    ' example, pvDau = 1.2 and pvCuoi = 0.4 give a pass-2 start of 0.8 rad.
                    If jj = 1 Then
                        dx = Xc - diem(iDau).X
                        dy = Yc - diem(iDau).Y
                        pvCuoi = alfa(dx, dy)
                        al = pvDau - pvCuoi

                        If al < 0 Then
                            al = al + 2 * PI
                        End If
                    End If

                    If jj = 2 Then
                        ' Summed leg components minus the known coordinate difference. For
                        ' example, fx = 0.03 and fy = −0.04 give fs = 0.05 m.
                        fx = fx - (diem(iCuoi).X - diem(iDau).X)
                        fy = fy - (diem(iCuoi).Y - diem(iDau).Y)
                        fs = Math.Sqrt(fx * fx + fy * fy)
                    End If
                Next
            End If
            'truong hop 2 : Chi ke 1 tuyen: tu 1 diem cao den 1 dien cao
            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm) Then
                iDau = Tuyen(2)
                iCuoi = Tuyen(ntuyen)
                dx = diem(Tuyen(2)).X - diem(Tuyen(1)).X
                dy = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
                al = alfa(dx, dy)

                For i = 2 To ntuyen - 1
                    pvi = False
                    For j = 0 To ngoc - 1
                        ' 1 ket noi truoc
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + PI
                            If al >= 2 * PI Then al = al - 2 * PI
                            pvi = True
                            Exit For

                        ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + PI
                            If al >= 2 * PI Then al = al - 2 * PI
                            pvi = True
                            Exit For
                        End If
                    Next
                    ' 2 tim buoc khac cap nhat phuong vi
                    If pvi = False Then
                        it = Tuyen(i - 1)
                        ig = Tuyen(i)
                        ip = Tuyen(i + 1)
                        gr = 0.0#
                        dem = 0
                        Do
                            dem = dem + 1
                            For k = 0 To ngoc - 1
                                If goc(k).it = it And goc(k).ig = ig Then
                                    gr = gr + goc(k).rad
                                    it = goc(k).ip
                                    Exit For
                                End If
                            Next
                            If it = ip Then
                                al = al + gr - PI
                                If al >= 2 * PI Then al = al - 2 * PI
                                If al < 0 Then al = 2 * PI + al
                                pvi = True
                                Exit Do
                            End If
                        Loop Until goc(k).ip = ip Or dem > ngoc

                        If pvi = False Then  'tim buoc tiep theo
                            it = Tuyen(i + 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i - 1)
                            gr = 0.0#
                            dem = 0
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gr = gr + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    al = al - gr + PI
                                    If al >= 2 * PI Then al = al - 2 * PI
                                    If al < 0 Then al = 2 * PI + al
                                    pvi = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc

                        End If
                    End If
                    If pvi = False Then thieuSoLieu = True
                    'tinh toa do
                    s = 0.0#
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then
                            s = canh(j).s
                            Exit For
                        End If

                    Next
                    If s = 0.0# Then thieuSoLieu = True
                    If i < ntuyen - 1 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    Else
                        Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If

                Next

                ' Misclosure of the route from Tuyen(2) to the last point, computed the same way
                ' as in case 1.
                fx = fx - (diem(iCuoi).X - diem(iDau).X)
                fy = fy - (diem(iCuoi).Y - diem(iDau).Y)
                fs = Math.Sqrt(fx * fx + fy * fy)
            End If
            'truong hop 3: Chi ke 1 tuyen: tu 1 diem cao den 1 dien cao (dao nguoc tuyen)


            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) < sdm And Tuyen(ntuyen - 1) >= sdm And Tuyen(ntuyen) >= sdm) Then
                ' Swaps from both ends inward, using jj as a temporary. With five points, 1↔5 and
                ' 2↔4 are swapped and 3 stays. Tuyen1 keeps the original order for printing.
                For i = 1 To ntuyen \ 2  'dao luoi
                    jj = Tuyen(i)
                    Tuyen(i) = Tuyen(ntuyen + 1 - i)
                    Tuyen(ntuyen + 1 - i) = jj
                Next
                iDau = Tuyen(2)
                iCuoi = Tuyen(ntuyen)
                dx = diem(Tuyen(2)).X - diem(Tuyen(1)).X
                dy = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
                al = alfa(dx, dy)

                For i = 2 To ntuyen - 1
                    pvi = False
                    For j = 0 To ngoc - 1
                        ' 1 ket noi truoc
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + PI
                            If al >= 2 * PI Then al = al - 2 * PI
                            pvi = True
                            Exit For

                        ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + PI
                            If al >= 2 * PI Then al = al - 2 * PI
                            pvi = True
                            Exit For
                        End If
                    Next
                    ' 2 tim buoc khac cap nhat phuong vi
                    If pvi = False Then
                        it = Tuyen(i - 1)
                        ig = Tuyen(i)
                        ip = Tuyen(i + 1)
                        gr = 0.0#
                        dem = 0
                        Do
                            dem = dem + 1
                            For k = 0 To ngoc - 1
                                If goc(k).it = it And goc(k).ig = ig Then
                                    gr = gr + goc(k).rad
                                    it = goc(k).ip
                                    Exit For
                                End If
                            Next
                            If it = ip Then
                                al = al + gr - PI
                                If al >= 2 * PI Then al = al - 2 * PI
                                If al < 0 Then al = 2 * PI + al
                                pvi = True
                                Exit Do
                            End If
                        Loop Until goc(k).ip = ip Or dem > ngoc

                        If pvi = False Then  'tim buoc tiep theo
                            it = Tuyen(i + 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i - 1)
                            gr = 0.0#
                            dem = 0
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gr = gr + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    al = al - gr + PI
                                    If al >= 2 * PI Then al = al - 2 * PI
                                    If al < 0 Then al = 2 * PI + al
                                    pvi = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc

                        End If
                    End If
                    If pvi = False Then thieuSoLieu = True
                    'tinh toa do
                    s = 0.0#
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next
                    If s = 0.0# Then thieuSoLieu = True
                    If i < ntuyen - 1 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s

                    Else
                        Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)

                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If

                Next
                ' The signs are flipped relative to case 2, so fx and fy are the negative of the
                ' closure of the reversed route.
                fx = -fx + (diem(iCuoi).X - diem(iDau).X)
                fy = -fy + (diem(iCuoi).Y - diem(iDau).Y)
                fs = Math.Sqrt(fx * fx + fy * fy)

            End If
            'truong hop 4: Kiem tra tuyen chi co 2 diem cao, phuong vi goc tuong duong phuong vi ket thuc
            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) >= sdm And Tuyen(ntuyen) >= sdm) Then
                iDau = Tuyen(2)
                ' The coordinate check ends at the fixed point before the last. The last point
                ' serves only to give the closing azimuth.
                iCuoi = Tuyen(ntuyen - 1)
                dx = diem(Tuyen(2)).X - diem(Tuyen(1)).X
                dy = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
                al = alfa(dx, dy)
                dx = diem(Tuyen(ntuyen)).X - diem(Tuyen(ntuyen - 1)).X
                dy = diem(Tuyen(ntuyen)).Y - diem(Tuyen(ntuyen - 1)).Y
                ' Closing azimuth from the last two fixed points. It is compared with the azimuth
                ' carried through the final station.
                pvCuoi = alfa(dx, dy)
                For i = 2 To ntuyen - 1
                    pvi = False
                    For j = 0 To ngoc - 1
                        ' 1 ket noi truoc
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + PI
                            If al >= 2 * PI Then al = al - 2 * PI
                            pvi = True
                            Exit For

                        ElseIf it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + PI
                            If al >= 2 * PI Then al = al - 2 * PI
                            pvi = True
                            Exit For
                        End If
                    Next
                    ' 2 tim buoc khac cap nhat phuong vi
                    If pvi = False Then
                        it = Tuyen(i - 1)
                        ig = Tuyen(i)
                        ip = Tuyen(i + 1)
                        gr = 0.0#
                        dem = 0
                        Do
                            dem = dem + 1
                            For k = 0 To ngoc - 1
                                If goc(k).it = it And goc(k).ig = ig Then
                                    gr = gr + goc(k).rad
                                    it = goc(k).ip
                                    Exit For
                                End If
                            Next
                            If it = ip Then
                                al = al + gr - PI
                                If al >= 2 * PI Then al = al - 2 * PI
                                If al < 0 Then al = 2 * PI + al
                                pvi = True
                                Exit Do
                            End If
                        Loop Until goc(k).ip = ip Or dem > ngoc

                        If pvi = False Then  'tim buoc tiep theo
                            it = Tuyen(i + 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i - 1)
                            gr = 0.0#
                            dem = 0
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gr = gr + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    al = al - gr + PI
                                    If al >= 2 * PI Then al = al - 2 * PI
                                    If al < 0 Then al = 2 * PI + al
                                    pvi = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc

                        End If
                    End If
                    If pvi = False Then thieuSoLieu = True
                    'tinh toa do
                    s = 0.0#
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If (Tuyen(i) = id And Tuyen(i + 1) = ic) Or (Tuyen(i) = ic And Tuyen(i + 1) = id) Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next
                    ' At the last station only the angle is needed, so a missing distance to the
                    ' final point is not counted as missing data.
                    If s = 0.0# And i < ntuyen - 1 Then thieuSoLieu = True

                    ' Legs before ntuyen − 2 fix new points. The leg at ntuyen − 2 arrives at the
                    ' fixed point Tuyen(ntuyen − 1) and is held in Xc and Yc, and the step at
                    ' ntuyen − 1 carries only the azimuth.
                    If i < ntuyen - 2 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If
                    If i = ntuyen - 2 Then
                        Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If
                Next
                fx = fx - (diem(iCuoi).X - diem(iDau).X)
                fy = fy - (diem(iCuoi).Y - diem(iDau).Y)
                fs = Math.Sqrt(fx * fx + fy * fy)
                ' Difference is brought into (−π, π]. For example, al = 0.1 and pvCuoi = 6.2 give
                ' −6.1, which is below −π, so Fa becomes about 0.183 rad.
                Fa = al - pvCuoi
                If Fa > PI Then Fa = Fa - 2 * PI
                If Fa < -PI Then Fa = Fa + 2 * PI
            End If
            ' ket qua in ra tung tuyen
            If pvi = False Or thieuSoLieu Then
                PrintLine(2, UnicodeToRTF("\par     Tuyến " & CStr(iTuyen + 1) & ": " & Tuyen1))
                PrintLine(2, UnicodeToRTF("\par             - Số điểm trên tuyến N = " & CStr(ntuyen)))
                PrintLine(2, UnicodeToRTF("\par             -Không kiểm tra được tuyến " & CStr(iTuyen + 1) & ", xin vui lòng kiểm tra lại tuyến"))

            Else
                PrintLine(2, UnicodeToRTF("\par     Tuyến " & CStr(iTuyen + 1) & ": " & Tuyen1))
                PrintLine(2, UnicodeToRTF("\par             - Số điểm trên tuyến N = " & CStr(ntuyen)))
                PrintLine(2, UnicodeToRTF("\par             - Sai số khép fx = " & Format(fx, "0.000") & " (m)"))
                PrintLine(2, UnicodeToRTF("\par             - Sai số khép fy = " & Format(fy, "0.000") & " (m)"))
                PrintLine(2, UnicodeToRTF("\par             - Sai số khép fs = " & Format(fs, "0.000") & " (m)"))
                ' TongS is in metres, so dividing by 1000 prints kilometres next to the qgh length
                ' limit.
                PrintLine(2, UnicodeToRTF("\par             - Tổng chiều dai tuyến [S]= " & Format(TongS / 1000, "0.000") & " (km)"))
                PrintLine(2, UnicodeToRTF("\par             - Tổng chiều dai tuyến giới hạn [S]= " & Format(qgh, "0.000") & " (km)"))
                ' Total length over linear misclosure, printed as 1/N with at least two digits.
                ' For example, 2500 m and fs = 0.05 m print 1/50000.
                PrintLine(2, UnicodeToRTF("\par             - Sai số khép tương đối fs/[S]= 1/" & Format(TongS / fs, "00")))
                PrintLine(2, UnicodeToRTF("\par             - Sai số khép tương đối giới hạn fs/[S](gh)= 1/" & Format(Sgh, "00")))
                If Fa <> 0 Then
                    ' 648000/π converts radians to arc-seconds (180 × 3600 seconds in π radians).
                    PrintLine(2, UnicodeToRTF("\par             - Sai số khép phương vị Wh = " & Format(Fa * 648000 / PI, "0.0") & """"))
                End If
                If Fa <> 0 Then
                    ' The azimuth limit grows with the square root of the point count. For
                    ' example, wgh = 10 and nine points give 30.0".
                    PrintLine(2, UnicodeToRTF("\par             - Sai số khép phương vị giới hạn Wh(gh) = " & Format(wgh * Math.Sqrt(CDbl(ntuyen)), "0.0") & """ "))
                End If
                PrintLine(2, "\par")
            End If

        Next
        PrintLine(2, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a positive number, so a length of 2 means one digit. Day
        ' 7 gives " 7" and is padded to "07", while day 12 gives " 12" and is left as is. Days and
        ' months always fall in one of the two lengths.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then
            xau1 = "0"
        End If
        If Len(Str(DateAndTime.Day(Today))) = 3 Then
            xau1 = ""
        End If
        If Len(Str(Month(Today))) = 2 Then
            xau2 = "0"
        End If
        If Len(Str(Month(Today))) = 3 Then
            xau2 = ""
        End If
        PrintLine(2, UnicodeToRTF("\par                                            Ngày " & xau1 & DateAndTime.Day(Today) & " Tháng " & xau2 & Month(Today) & " Năm " & Year(Today)))
        PrintLine(2, UnicodeToRTF("\par        Người  thực  hiện   đo :.................................."))
        PrintLine(2, UnicodeToRTF("\par        Người tính toán ghi sổ :................................."))
        ' Version number taken from the application's assembly information, as major.minor.
        PrintLine(2, UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))

        PrintLine(2, "\par     ----------------------ooo0ooo -------------------------")
        ' Closes the open RTF groups, so the document ends well formed.
        PrintLine(2, "\par}}")
        ' The file is closed before it is launched, so everything written is on disk when it
        ' opens.
        FileClose(2)
        ' Hands the finished report's path to Process.Start to open it for viewing.
        System.Diagnostics.Process.Start(System.Environment.GetFolderPath(SpecialFolder.Personal) + "\CalviMex\KQKTT.rtf")
    End Sub
#End Region
End Class
