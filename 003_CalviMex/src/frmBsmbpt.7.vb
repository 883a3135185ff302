' Checks each traverse entered column by column in the Bang3 grid against the measured angles and
' sides, and writes the result as an RTF report that is then shown in frmDocument. The click
' handler reads the measurements, may run TinhToaDoGanDung and CaiChinhTriDo, writes a header with
' the observation counts, and takes the tolerances from the grade chosen in CboCapluoi. For each
' traverse it maps point names to indices into diem, carries a bearing through goc and coordinates
' through canh from one end to the other, and compares the computed end with the stored one to get
' the misclosures fx, fy, fs and, when both ends carry a bearing, Fa. The tables, counters and
' loop variables (diem, Tuyen, ntuyen, i, j, k and others) are not declared in the handler, so
' their values outlive it, and the walk overwrites the stored coordinates of intermediate points.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form


    Private Sub cmdKiemtraTuyen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKiemtraTuyen.Click
        ' Any run-time error jumps to the next statement, so a failed lookup or index in the walk
        ' does not stop the report. Only the file open is checked explicitly, through Err.
        On Error Resume Next
        ' In VB.NET all three names take the trailing As Double. gh1 collects the sum of chained
        ' station angles.
        Dim gh1, gh2, gh3 As Double
        Dim i1 As Integer
        Dim t, banh As Boolean
        Dim w, wh As Double
        Dim b, d As Double
        Dim alfatc, Alfade As Double
        Dim dau, cuoi As Integer
        Dim tentuyen As String = ""
        ' DocTriDo runs first, so every later step works on the counts and tables as they stand
        ' after it.
        Call DocTriDo()


        ' Both extra steps run only when the box is ticked and at least one side is measured. The
        ' traverse walk then uses whatever coordinates and observations they leave behind.
        If Check1.CheckState = CheckState.Checked And ncanh <> 0 Then
            Call TinhToaDoGanDung()
            Call CaiChinhTriDo()
        End If
        ' File number 2 is used by every PrintLine below, and OpenMode.Output replaces any earlier
        ' report at this path. The page is 11907 × 16840 twips = 210 × 297 mm (A4). Margins of
        ' 1418 and 1021 twips are 25 and 18 mm, and 1134 twips is 20 mm. A report that cannot be
        ' opened (still open in another program) stops the check with the error.
        Err.Clear()
        FileOpen(2, System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.rtf", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo") : Exit Sub
        '
        'Header of File RTF
        PrintLine(2, "{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} " + _
                     "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 " + _
                     "{\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        '
        PrintLine(2, mdString.UnicodeToRTF("\par }{\b\f0\fs28                KẾT QUẢ KIỂM TRA TUYẾN"))
        'Xuong hang
        PrintLine(2, "\par }{")
        '
        PrintLine(2, mdString.UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txttenluoi.Text))
        'Xuong hang
        PrintLine(2, "\par }{")
        ' The counts printed here (sdg, sdm, npvi, ngoc, ncanh) are the same counters that bound
        ' the lookups in the walk below.
        PrintLine(2, mdString.UnicodeToRTF("\par }{\b\f0\fs28 Số liệu khởi tính"))
        'Xuong hang
        PrintLine(2, mdString.UnicodeToRTF("\par }{\f0\fs28 " & "  + Số điểm gốc         : " & sdg))
        'Xuong hang
        PrintLine(2, mdString.UnicodeToRTF("\par " & "  + Số điểm mới lập   : " & sdm))
        'Xuong hang
        PrintLine(2, mdString.UnicodeToRTF("\par " & "  + Số phương vị gốc : " & npvi))
        'Xuong hang
        PrintLine(2, mdString.UnicodeToRTF("\par " & "  + Số góc đo             : " & ngoc))
        'Xuong hang
        PrintLine(2, mdString.UnicodeToRTF("\par " & "  + Số cạnh đo           : " & ncanh))
        'Xuong hang
        PrintLine(2, "\par")
        ' The texts are compared exactly. If the grade text matches none of the four, w, b and d
        ' all stay 0, and the report then prints zero tolerances.
        If CboCapluoi.Text = "Hạng IV" Then
            w = 10      'Tuyen duong dai  w mm/km
            b = 5       'Tuyen khep goc wh=b"*sqrt(n) ;n=sodiem trong tuyen
            d = 25000   'Tuyen khep toa do fs/S=1/d
        End If
        If CboCapluoi.Text = "Cấp 1" Then
            w = 5
            b = 10
            d = 10000
        End If
        If CboCapluoi.Text = "Cấp 2" Then
            w = 3
            b = 20
            d = 5000
        End If
        If CboCapluoi.Text = "Kinh vĩ" Then
            w = 0.6
            b = 60
            d = 2000
        End If
        ' m counts traverse columns. A column counts only when its first three cells hold values,
        ' and the count stops at the first column that fails, so any later columns are ignored.
        m = 0
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else
                Exit For
            End If
        Next

        ' Each pass handles one grid column, i1, as one traverse and writes its own block to the
        ' report.
        For i1 = 0 To m - 1
            k = 0
            tentuyen = ""

            ' Rows are read down the column until the first empty cell. Each name is trimmed and
            ' matched against diem(0..nd-1).
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(i1).Value <> Nothing Then
                    Tendiem = Trim(Bang3.Rows(j).Cells(i1).Value.ToString())
                    For ii = 0 To nd - 1
                        ' A name with no match is skipped without a message, so it is missing from
                        ' both the printed list and Tuyen. Tuyen is filled from index 1, so
                        ' Tuyen(1) is the first point and Tuyen(k) the last recognised one.
                        If diem(ii).Ten = Tendiem Then
                            ' Each name is prefixed with ", ", so the printed list starts with a
                            ' comma.
                            tentuyen = tentuyen & ", " & Tendiem
                            k = k + 1
                            Tuyen(k) = ii
                            Exit For
                        End If
                    Next
                Else
                    Exit For
                End If
            Next
            ' ntuyen is the number of recognised points. All four cases below index
            ' Tuyen(1..ntuyen).
            ntuyen = k
            'Tính gần đúng toạ độ cho trường hợp số góc đo đủ và không đủ để tính toạ độ
            '1. Trường hợp tuyến được khống chế từ phải sang trái
            al = 0
            ' The totals are reset for each traverse. Fa must start at 0 because only the
            ' two-bearing case sets it, and the report prints the bearing lines only when Fa is
            ' not 0.
            TongS = 0
            fx = 0
            fy = 0
            fs = 0
            Fa = 0
            t = False
            ' The four cases are told apart only by whether the first two and last two station
            ' indices are at or above sdm. This case walks the line twice: first with a starting
            ' bearing of zero, then with the bearing turned to fit the known end points.
            ' A line with fewer than two recognised points fits none of the four cases and is reported
            ' as not checked; for no point, Tuyen(ntuyen - 1) would be Tuyen(-1).
            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) < sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm) Then
                ' With just one fixed point at each end there is no starting bearing. The known
                ' chord from dau to cuoi gives alfatc, and the first pass starts at the bearing al
                ' = 0 so that its computed chord can be compared with it.
                dau = Tuyen(1)
                cuoi = Tuyen(ntuyen)
                dx = diem(cuoi).X - diem(dau).X
                dy = diem(cuoi).Y - diem(dau).Y
                alfatc = alfa(dx, dy)
                For jj = 1 To 2 '   thực hiện lần 1, tính toạ độ tạm((=> phương vị góc đặt máy alpha )), lần 2 tính toạ độ chính xác

                    ' A side may be stored in either direction, so both orders of id and ic are
                    ' accepted. When none matches, the loop leaves j equal to ncanh.
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If Tuyen(1) = id And Tuyen(2) = ic Or Tuyen(1) = ic And Tuyen(2) = id Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next j
                    ' If the first side is missing, this leaves the two-pass loop. t is still
                    ' False from the reset, so the traverse is reported as not checked.
                    If j = ncanh Then Exit For
                    ' X goes with the cosine and Y with the sine of al, and each coordinate step
                    ' uses the same pattern. Tuyen(2) is overwritten on both passes.
                    diem(Tuyen(2)).X = diem(Tuyen(1)).X + s * Math.Cos(al)
                    diem(Tuyen(2)).Y = diem(Tuyen(1)).Y + s * Math.Sin(al)
                    ' Lengths and increments are summed only on the second pass, so the misclosure
                    ' uses the turned bearings alone.
                    If jj = 2 Then
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If

                    ' Station i turns the incoming bearing al into the bearing of the leg from
                    ' Tuyen(i) to Tuyen(i+1). t records whether an angle was found at this
                    ' station.
                    For i = 2 To ntuyen - 1
                        t = False
                        For j = 0 To ngoc - 1
                            it = goc(j).it
                            ig = goc(j).ig
                            ip = goc(j).ip
                            ' If the angle was measured from the back point to the forward point,
                            ' the new bearing is al + angle + π, wrapped once below 2π. Example:
                            ' al = 30° and an angle of 200° give 410°, which becomes 50°. An angle
                            ' stored the other way round is subtracted instead.
                            If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                                al = al + goc(j).rad + Math.PI
                                If al >= 2 * Math.PI Then
                                    al = al - 2 * Math.PI
                                End If
                                t = True
                                Exit For
                            End If
                            If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                                al = al - goc(j).rad + Math.PI
                                If al >= 2 * Math.PI Then
                                    al = al - 2 * Math.PI
                                End If
                                t = True
                                Exit For
                            End If
                        Next
                        ' When no single angle spans back to forward, angles at the same station
                        ' are chained. Each step adds an angle that starts at the current
                        ' direction and moves on to its far point. Example: angles back→P of 40°
                        ' and P→forward of 50° give gh1 = 90°, so al becomes al + 90° − 180°,
                        ' normalised to [0, 2π).
                        If Not t Then
                            it = Tuyen(i - 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i + 1)
                            gh1 = 0
                            dem = 0
                            ' dem limits the chain to ngoc + 1 steps, so a chain that never
                            ' reaches the forward point ends without changing al.
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gh1 = gh1 + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    al = al + gh1 - Math.PI
                                    If al >= 2 * Math.PI Then
                                        al = al - 2 * Math.PI
                                    End If
                                    If al < 0 Then
                                        al = 2 * Math.PI + al
                                    End If
                                    t = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc
                            ' If the chain fails from the back side, it is tried from the forward
                            ' point towards the back point. That sum is subtracted, the mirror of
                            ' the first chain.
                            If Not t Then
                                it = Tuyen(i + 1)
                                ig = Tuyen(i)
                                ip = Tuyen(i - 1)
                                gh1 = 0
                                dem = 0
                                Do
                                    dem = dem + 1
                                    For k = 0 To ngoc - 1
                                        If goc(k).it = it And goc(k).ig = ig Then
                                            gh1 = gh1 + goc(k).rad
                                            it = goc(k).ip
                                            Exit For
                                        End If
                                    Next
                                    If it = ip Then
                                        al = al - gh1 + Math.PI
                                        If al >= 2 * Math.PI Then
                                            al = al - 2 * Math.PI
                                        End If
                                        If al < 0 Then
                                            al = 2 * Math.PI + al
                                        End If
                                        t = True
                                        Exit Do
                                    End If
                                Loop Until goc(k).ip = ip Or dem > ngoc
                            End If
                        End If
                        ' This finds the side to the next point in either order. A missing side
                        ' clears t and ends the station loop, which marks the traverse as not
                        ' checked.
                        For j = 0 To ncanh - 1
                            id = canh(j).id
                            ic = canh(j).ic
                            If Tuyen(i) = id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = id Then
                                s = canh(j).s
                                Exit For
                            End If
                        Next j
                        If j = ncanh Then
                            t = False
                            Exit For
                        End If
                        ' Intermediate points get new stored coordinates. The last leg only
                        ' produces Xc and Yc, the computed position of the fixed end point, which
                        ' is left untouched.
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
                    ' After the first pass the whole traverse is turned by the angle between the
                    ' known chord and the computed chord. The second pass starts from that
                    ' bearing. Example: alfatc = 0.2 and Alfade = 0.5 give −0.3, which becomes 0.3
                    ' below 2π.
                    If jj = 1 Then
                        dx = Xc - diem(dau).X
                        dy = Yc - diem(dau).Y
                        Alfade = alfa(dx, dy)
                        al = alfatc - Alfade
                        If al < 0 Then
                            al = al + 2 * Math.PI
                        End If
                    End If
                    ' The misclosure is the sum of computed increments minus the known difference
                    ' between the end points. Because the turn already fits the chord direction,
                    ' what remains mostly reflects the length along the chord.
                    If jj = 2 Then
                        fx = fx - (diem(cuoi).X - diem(dau).X)
                        fy = fy - (diem(cuoi).Y - diem(dau).Y)
                        fs = Math.Sqrt(fx * fx + fy * fy)
                    End If
                Next
            End If
            '2. Trường hợp tuyến được khống chế từ trái sang phải
            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) < sdm And Tuyen(ntuyen) >= sdm) Then
                ' Two fixed points at the start give the opening bearing from Tuyen(1) to
                ' Tuyen(2). The walk starts at Tuyen(2), so dau is Tuyen(2) and the sums cover the
                ' legs from Tuyen(2) onward.
                dau = Tuyen(2)
                cuoi = Tuyen(ntuyen)
                dx = diem(Tuyen(2)).X - diem(Tuyen(1)).X
                dy = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
                al = alfa(dx, dy)

                For i = 2 To ntuyen - 1
                    t = False
                    For j = 0 To ngoc - 1
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + Math.PI
                            If al >= 2 * Math.PI Then
                                al = al - 2 * Math.PI
                            End If
                            t = True
                            Exit For
                        End If
                        If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + Math.PI
                            If al >= 2 * Math.PI Then
                                al = al - 2 * Math.PI
                            End If
                            t = True
                            Exit For
                        End If
                    Next
                    If Not t Then
                        it = Tuyen(i - 1)
                        ig = Tuyen(i)
                        ip = Tuyen(i + 1)
                        gh1 = 0
                        dem = 0
                        Do
                            dem = dem + 1
                            For k = 0 To ngoc - 1
                                If goc(k).it = it And goc(k).ig = ig Then
                                    gh1 = gh1 + goc(k).rad
                                    it = goc(k).ip
                                    Exit For
                                End If
                            Next
                            If it = ip Then
                                al = al + gh1 - Math.PI
                                If al >= 2 * Math.PI Then
                                    al = al - 2 * Math.PI
                                End If
                                If al < 0 Then
                                    al = 2 * Math.PI + al
                                End If
                                t = True
                                Exit Do
                            End If
                        Loop Until goc(k).ip = ip Or dem > ngoc
                        If Not t Then
                            it = Tuyen(i + 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i - 1)
                            gh1 = 0
                            dem = 0
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gh1 = gh1 + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    al = al - gh1 + Math.PI
                                    If al >= 2 * Math.PI Then
                                        al = al - 2 * Math.PI
                                    End If
                                    If al < 0 Then
                                        al = 2 * Math.PI + al
                                    End If
                                    t = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc
                        End If
                    End If
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If Tuyen(i) = id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = id Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next j
                    If j = ncanh Then
                        t = False
                        Exit For
                    End If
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
                ' There is only one fixed point at the far end, so no closing bearing exists, and
                ' Fa stays 0 and goes unprinted.
                fx = fx - (diem(cuoi).X - diem(dau).X)
                fy = fy - (diem(cuoi).Y - diem(dau).Y)
                fs = Math.Sqrt(fx * fx + fy * fy)
            End If

            '3.Tuyến được kống chế hai đầu từ phải sang
            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) < sdm And Tuyen(ntuyen - 1) >= sdm And Tuyen(ntuyen) >= sdm) Then

                'Xac dinh al cho lenh sau

                For i = 1 To ntuyen \ 2
                    ' This case reverses Tuyen in place (jj is only a temporary here), so the two
                    ' fixed points come first. Example with 5 points: 1↔5 and 2↔4 are swapped and
                    ' 3 stays. The printed name list keeps the order of the grid.
                    jj = Tuyen(i)
                    Tuyen(i) = Tuyen(ntuyen + 1 - i)
                    Tuyen(ntuyen + 1 - i) = jj
                Next i
                ' After the reversal the start of the traverse satisfies the previous case's test,
                ' which has already run. The ends now fail the next case's test, so only this
                ' block walks the reversed traverse.
                dau = Tuyen(2) : cuoi = Tuyen(ntuyen)
                dx = diem(Tuyen(2)).X - diem(Tuyen(1)).X
                dy = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
                al = alfa(dx, dy)

                For i = 2 To ntuyen - 1
                    t = False
                    For j = 0 To ngoc - 1
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + Math.PI
                            If al >= 2 * Math.PI Then
                                al = al - 2 * Math.PI
                            End If
                            t = True
                            Exit For
                        End If
                        If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + Math.PI
                            If al >= 2 * Math.PI Then
                                al = al - 2 * Math.PI
                            End If
                            t = True
                            Exit For
                        End If
                    Next
                    If Not t Then
                        it = Tuyen(i - 1)
                        ig = Tuyen(i)
                        ip = Tuyen(i + 1)
                        gh1 = 0
                        dem = 0
                        Do
                            dem = dem + 1
                            For k = 0 To ngoc - 1
                                If goc(k).it = it And goc(k).ig = ig Then
                                    gh1 = gh1 + goc(k).rad
                                    it = goc(k).ip
                                    Exit For
                                End If
                            Next
                            If it = ip Then
                                al = al + gh1 - Math.PI
                                If al >= 2 * Math.PI Then
                                    al = al - 2 * Math.PI
                                End If
                                If al < 0 Then
                                    al = 2 * Math.PI + al
                                End If
                                t = True
                                Exit Do
                            End If
                        Loop Until goc(k).ip = ip Or dem > ngoc
                        If Not t Then
                            it = Tuyen(i + 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i - 1)
                            gh1 = 0
                            dem = 0
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gh1 = gh1 + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    al = al - gh1 + Math.PI
                                    If al >= 2 * Math.PI Then
                                        al = al - 2 * Math.PI
                                    End If
                                    If al < 0 Then
                                        al = 2 * Math.PI + al
                                    End If
                                    t = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc
                        End If
                    End If
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If Tuyen(i) = id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = id Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next j
                    If j = ncanh Then
                        t = False
                        Exit For
                    End If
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
                ' The sign is flipped here, so this case reports the known difference minus the
                ' computed one, the opposite of the other cases.
                fx = -fx + (diem(cuoi).X - diem(dau).X)
                fy = -fy + (diem(cuoi).Y - diem(dau).Y)
                fs = Math.Sqrt(fx * fx + fy * fy)
            End If

            '4.Tuyến được kống chế hai đầu từ trái sang phải
            If ntuyen > 1 AndAlso (Tuyen(1) >= sdm And Tuyen(2) >= sdm And Tuyen(ntuyen - 1) >= sdm And Tuyen(ntuyen) >= sdm) Then
                ' Fixed point pairs at both ends give an opening bearing al and a closing bearing
                ' Alfade. The coordinate check runs from Tuyen(2) to Tuyen(ntuyen-1).
                dau = Tuyen(2)
                cuoi = Tuyen(ntuyen - 1)
                dx = diem(Tuyen(2)).X - diem(Tuyen(1)).X
                dy = diem(Tuyen(2)).Y - diem(Tuyen(1)).Y
                al = alfa(dx, dy)
                dx = diem(Tuyen(ntuyen)).X - diem(Tuyen(ntuyen - 1)).X
                dy = diem(Tuyen(ntuyen)).Y - diem(Tuyen(ntuyen - 1)).Y
                Alfade = alfa(dx, dy)
                For i = 2 To ntuyen - 1
                    t = False

                    For j = 0 To ngoc - 1
                        it = goc(j).it
                        ig = goc(j).ig
                        ip = goc(j).ip
                        If it = Tuyen(i - 1) And ig = Tuyen(i) And ip = Tuyen(i + 1) Then
                            al = al + goc(j).rad + Math.PI
                            If al >= 2 * Math.PI Then
                                al = al - 2 * Math.PI
                            End If
                            t = True
                            Exit For
                        End If
                        If it = Tuyen(i + 1) And ig = Tuyen(i) And ip = Tuyen(i - 1) Then
                            al = al - goc(j).rad + Math.PI
                            If al >= 2 * Math.PI Then
                                al = al - 2 * Math.PI
                            End If
                            t = True
                            Exit For
                        End If
                    Next
                    If Not t Then
                        it = Tuyen(i - 1)
                        ig = Tuyen(i)
                        ip = Tuyen(i + 1)
                        gh1 = 0
                        dem = 0
                        Do
                            dem = dem + 1
                            For k = 0 To ngoc - 1
                                If goc(k).it = it And goc(k).ig = ig Then
                                    gh1 = gh1 + goc(k).rad
                                    it = goc(k).ip
                                    Exit For
                                End If
                            Next
                            If it = ip Then
                                al = al + gh1 - Math.PI
                                If al >= 2 * Math.PI Then
                                    al = al - 2 * Math.PI
                                End If
                                If al < 0 Then
                                    al = 2 * Math.PI + al
                                End If
                                t = True
                                Exit Do
                            End If
                        Loop Until goc(k).ip = ip Or dem > ngoc
                        If Not t Then
                            it = Tuyen(i + 1)
                            ig = Tuyen(i)
                            ip = Tuyen(i - 1)
                            gh1 = 0
                            dem = 0
                            Do
                                dem = dem + 1
                                For k = 0 To ngoc - 1
                                    If goc(k).it = it And goc(k).ig = ig Then
                                        gh1 = gh1 + goc(k).rad
                                        it = goc(k).ip
                                        Exit For
                                    End If
                                Next
                                If it = ip Then
                                    al = al - gh1 + Math.PI
                                    If al >= 2 * Math.PI Then
                                        al = al - 2 * Math.PI
                                    End If
                                    If al < 0 Then
                                        al = 2 * Math.PI + al
                                    End If
                                    t = True
                                    Exit Do
                                End If
                            Loop Until goc(k).ip = ip Or dem > ngoc
                        End If
                    End If
                    For j = 0 To ncanh - 1
                        id = canh(j).id
                        ic = canh(j).ic
                        If Tuyen(i) = id And Tuyen(i + 1) = ic Or Tuyen(i) = ic And Tuyen(i + 1) = id Then
                            s = canh(j).s
                            Exit For
                        End If
                    Next j
                    ' A side is required only up to the leg into Tuyen(ntuyen-1). The last
                    ' station's side may be absent, because that station only turns al towards the
                    ' closing bearing.
                    If j = ncanh And i < ntuyen - 1 Then
                        t = False
                        Exit For
                    End If
                    ' Only points strictly between the two fixed pairs are overwritten. At i =
                    ' ntuyen-2 the leg gives Xc and Yc for the fixed point Tuyen(ntuyen-1).
                    If i < ntuyen - 2 Then
                        diem(Tuyen(i + 1)).X = diem(Tuyen(i)).X + s * Math.Cos(al)
                        diem(Tuyen(i + 1)).Y = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If
                    ' At i = ntuyen-1 neither branch runs, so that step changes only al. This
                    ' leaves al as the computed bearing from Tuyen(ntuyen-1) to Tuyen(ntuyen).
                    If i = ntuyen - 2 Then
                        Xc = diem(Tuyen(i)).X + s * Math.Cos(al)
                        Yc = diem(Tuyen(i)).Y + s * Math.Sin(al)
                        fx = fx + s * Math.Cos(al)
                        fy = fy + s * Math.Sin(al)
                        TongS = TongS + s
                    End If
                Next
                fx = fx - (diem(cuoi).X - diem(dau).X)
                fy = fy - (diem(cuoi).Y - diem(dau).Y)
                fs = Math.Sqrt(fx * fx + fy * fy)
                ' The bearing misclosure is brought into (−π, π]. Example: al = 6.28 and Alfade =
                ' 0.01 give 6.27, and taking away 2π leaves about −0.013 rad.
                Fa = al - Alfade
                Do While Fa > Math.PI
                    Fa = Fa - 2 * Math.PI
                Loop
                Do While Fa <= -Math.PI
                    Fa = Fa + 2 * Math.PI
                Loop
            End If

            ' After a walk t reflects the last station reached. It is False when that station's
            ' angle was not resolved, when a side was missing, or when the traverse fitted none of
            ' the four cases.
            If Not t Then
                PrintLine(2, mdString.UnicodeToRTF("\par     Tuyến " & i1 + 1 & ": " & tentuyen))
                PrintLine(2, mdString.UnicodeToRTF("\par             - Số điểm trên tuyến N = " & ntuyen))
                PrintLine(2, mdString.UnicodeToRTF("\par             -Không kiểm tra được tuyến " & i1 + 1 & ", xin vui lòng kiểm tra lại tuyến"))
            Else
                PrintLine(2, mdString.UnicodeToRTF("\par     Tuyến " & i1 + 1 & ": " & tentuyen))
                PrintLine(2, mdString.UnicodeToRTF("\par             - Số điểm trên tuyến N = " & ntuyen))
                ' fx, fy and fs are in the units of the stored coordinates and sides, printed to
                ' millimetre places as metres.
                PrintLine(2, mdString.UnicodeToRTF("\par             - Sai số khép fx = " & Format(fx, "0.000") & " (m)"))
                PrintLine(2, mdString.UnicodeToRTF("\par             - Sai số khép fy = " & Format(fy, "0.000") & " (m)"))
                PrintLine(2, mdString.UnicodeToRTF("\par             - Sai số khép fs = " & Format(fs, "0.000") & " (m)"))
                ' TongS / 1000 turns the summed metres into kilometres. The limit printed next to
                ' it is w as is.
                PrintLine(2, mdString.UnicodeToRTF("\par             - Tổng chiều dai tuyến [S]= " & Format(TongS / 1000, "0.000") & " (km)"))
                PrintLine(2, mdString.UnicodeToRTF("\par             - Tổng chiều dai tuyến giới hạn [S]= " & Format(w, "0.000") & " (km)"))
                ' The relative misclosure is written as 1/(TongS / fs) with no decimals. Example:
                ' TongS = 2500 and fs = 0.1 give 1/25000.
                PrintLine(2, mdString.UnicodeToRTF("\par             - Sai số khép tương đối fs/[S]= " & "1/" & Format(TongS / fs, "00")))
                PrintLine(2, mdString.UnicodeToRTF("\par             - Sai số khép tương đối giới hạn fs/[S](gh)= " & "1/" & Format(d, "00")))
                If Fa <> 0 Then
                    ' 648000 / π turns radians into arc-seconds (180 × 3600). Example: Fa = 0.0001
                    ' gives 20.6".
                    PrintLine(2, mdString.UnicodeToRTF("\par             - Sai số khép phương vị Wh = " & Format(Fa * 648000 / Math.PI, "0.0") & """"))
                End If
                If Fa <> 0 Then
                    ' The allowed bearing misclosure grows with the square root of the point
                    ' count. Example: b = 10 and N = 9 give 30.0".
                    PrintLine(2, mdString.UnicodeToRTF("\par             - Sai số khép phương vị giới hạn Wh(gh) = " & Format(b * Math.Sqrt(ntuyen), "0.0") & """ "))
                End If
                PrintLine(2, "\par")


            End If
        Next i1

        'Kêt thúc (Khong cần in nhưng cần để kết thúc phần in tuyến)
        PrintLine(2, "\par ---------------------------------------------------------")
        ' Str puts a leading space before a positive number, so a one-digit day gives length 2 and
        ' gets a "0" prefix, while two digits give length 3. Example: day 5 prints as 05.
        If Len(Str(Microsoft.VisualBasic.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(Microsoft.VisualBasic.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Microsoft.VisualBasic.Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Microsoft.VisualBasic.Month(Today))) = 3 Then xau2 = ""
        PrintLine(2, mdString.UnicodeToRTF("\par                                            Ngày " & xau1 & CStr(DateAndTime.Day(Today)) & " Tháng " & xau2 & CStr(Month(Today)) & " Năm " & CStr(Year(Today))))
        PrintLine(2, mdString.UnicodeToRTF("\par        Người  thực  hiện   đo :.................................."))
        PrintLine(2, mdString.UnicodeToRTF("\par        Người tính toán ghi sổ :................................."))
        PrintLine(2, mdString.UnicodeToRTF("\par        Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(2, "\par     ----------------------ooo0ooo -------------------------")
        PrintLine(2, "\par}}")
        ' The file must be closed before it is loaded below. Until then the RTF text may not be
        ' fully written.
        FileClose(2)

        'Kiem tra va in KQKTT ra man hinh
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.rtf"
        ' The finished report is read back from the same path and shown in frmDocument's rich text
        ' box. This form is then minimised.
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Me.WindowState = FormWindowState.Minimized
    End Sub


End Class
