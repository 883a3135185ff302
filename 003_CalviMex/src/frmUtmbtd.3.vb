' Builds the rows of a weighted least-squares adjustment for a plane point network, and derives
' related values from them. hcg, hcc and hcpv each turn one angle, distance or azimuth into a
' coefficient row in the shared array a and set a weight Po. ptc then adds that row into the
' packed symmetric matrix R, so a row builder must run before each ptc call. Each point with index
' below nd owns two unknowns: 2*index for X and 2*index+1 for Y. Hermet fills the matrices T and C
' from points flagged in diem().ma, tuongho reads R back as quadratic forms for one line, and
' DoHinhLuoi lists the distinct lines to draw.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmUtmbtd
    Inherits System.Windows.Forms.Form
#Region "Khai bao bien"
#End Region
#Region "Ham"
    ''' <summary>
    ''' Forms the row for the angle at station ig, measured from target it to forward point ip. It
    ''' writes into goc(i), using the shared index i rather than a parameter, so i must point at the
    ''' current angle before the call.
    ''' </summary>
    Private Sub hcg(ByRef it As Short, ByRef ig As Short, ByRef ip As Short)
        Dim dgt As Double, dpt As Double, dg As Double, dp As Double
        For j = 0 To nxd : a(j) = 0 : Next j
        ' A zero or negative angle error stops here with Coloi set, a already cleared and Po left
        ' unchanged.
        If mb > 0 Then Po = 1 / (mb * mb) Else MsgBox("Bạn chưa nhập sai số đo góc", MsgBoxStyle.Critical, "Thông báo") : Coloi = True : Exit Sub
        dxt = diem(it).X - diem(ig).X
        dyt = diem(it).Y - diem(ig).Y
        alfaT = alfa(dxt, dyt)    'Phương vị tiêu
        dxp = diem(ip).X - diem(ig).X
        dyp = diem(ip).Y - diem(ig).Y
        alfaP = alfa(dxp, dyp) 'Phương vị bắn
        goc(i).goc = alfaP - alfaT
        ' Wraps the difference into [0, 2π). For example, alfaP - alfaT = -0.5 becomes about
        ' 5.783.
        If goc(i).goc < 0 Then goc(i).goc = 6.28318530717958 + goc(i).goc
        ' Stores π/2 minus each azimuth, wrapped into [0, 2π). For example, alfaT = 2 gives
        ' -0.429, which becomes about 5.854.
        goc(i).alfaT = 1.570796326794895 - alfaT
        If goc(i).alfaT < 0 Then goc(i).alfaT = goc(i).alfaT + 6.28318530717958
        goc(i).alfaP = 1.570796326794895 - alfaP
        If goc(i).alfaP < 0 Then goc(i).alfaP = goc(i).alfaP + 6.28318530717958
        goc(i).goc = goc(i).goc * 180 / Pi
        ' Splits the degree value into whole degrees, minutes and seconds. For example, 45.5125
        ' gives doo = 45, pH = Fix(30.75) = 30 and gi = 0.75*60 = 45.
        goc(i).doo = Fix(goc(i).goc)
        goc(i).pH = Fix((goc(i).goc - goc(i).doo) * 60)
        goc(i).gi = ((goc(i).goc - goc(i).doo) * 60 - goc(i).pH) * 60
        ' st and sp are squared lengths with no square root, so each coefficient is ro*dy/s² or
        ' -ro*dx/s².
        st = dxt * dxt + dyt * dyt
        sp = dxp * dxp + dyp * dyp
        dgt = ro * dyt / st
        dpt = ro * dyp / sp
        dg = -ro * dxt / st
        dp = -ro * dxp / sp
        ' A point with index nd or above gets no column in a, so it adds nothing to the row. The
        ' station's terms are the forward terms minus the back terms, which makes the three
        ' points' coefficients cancel in sum.
        If it < nd Then a((2 * it)) = dgt : a((2 * it) + 1) = dg
        If ig < nd Then a((2 * ig)) = dpt - dgt : a((2 * ig) + 1) = dp - dg
        If ip < nd Then a((2 * ip)) = -dpt : a((2 * ip) + 1) = -dp
    End Sub
    ''' <summary>
    ''' Forms the row for the measured distance from Id to ic. The coefficients are the direction
    ''' cosines, -csx and -csy at the start point and +csx and +csy at the end point. Like hcg, it
    ''' writes canh(i) through the shared index i.
    ''' </summary>
    Private Sub hcc(ByRef Id As Short, ByRef ic As Short)
        Dim csx As Double, csy As Double
        Xd = diem(Id).X
        Xc = diem(ic).X
        Yd = diem(Id).Y
        Yc = diem(ic).Y
        DX = Xc - Xd
        DY = Yc - Yd
        s = DX * DX + DY * DY
        s = Math.Sqrt(s)
        csx = DX / s
        csy = DY / s
        canh(i).s = s 'Khoi tao
        For j = 0 To nxd - 1 : a(j) = 0 : Next j
        ' The weight follows the combo text exactly (a drop-down list, so one of the two forms). With
        ' both errors zero, the row stays zeroed, Coloi is set and the run stops.
        If msa * msa + msb * msb = 0 Then MsgBox("Bạn chưa nhập sai số đo a, b của máy đo dài", MsgBoxStyle.Critical, "Thông báo") : Coloi = True : Exit Sub
        If CboSSCanh.Text = "mD=+/-sqr(a.a+b.b.ppm)" And Not ((msa * msa) + (msb * msb)) = 0 Then
            ' Root-sum-square form: msb*s/1000 ppm of the length is added to msa in quadrature.
            ' For example, msa = 3, msb = 4 and s = 1000 give sqrt(9+16) = 5, so Po = 1000000/25 =
            ' 40000.
            Po = Math.Sqrt((msa * msa) + (msb * msb) * s * s / 1000000) : Po = 1000000 / (Po * Po)
        End If
        If CboSSCanh.Text = "mD=+/-(a+b.ppm)" And Not ((msa * msa) + (msb * msb)) = 0 Then
            ' Linear form: msa/1000 + msb*s/1000000. For example, msa = 2, msb = 2 and s = 1000
            ' give 0.004, so Po = 1/0.000016 = 62500.
            Po = msa / 1000 + msb * s / 1000000 : Po = 1 / (Po * Po)
        End If
        If Id < nd Then a((2 * Id)) = -csx : a((2 * Id) + 1) = -csy
        If ic < nd Then a((2 * ic)) = csx : a((2 * ic) + 1) = csy
    End Sub
    ''' <summary>
    ''' Forms the row for a measured azimuth from Id to ic, weighted 1/ma².
    ''' </summary>
    Private Sub hcpv(ByRef Id As Short, ByRef ic As Short)
        For j = 0 To nxd - 1 : a(j) = 0 : Next j
        Dim dax As Double, day As Double
        If ma > 0 Then Po = 1 / (ma * ma) Else MsgBox("Bạn chưa nhập sai số đo phương vị", MsgBoxStyle.Critical, "Cảnh báo") : Coloi = True : Exit Sub
        Xd = diem(Id).X : Xc = diem(ic).X
        Yd = diem(Id).Y : Yc = diem(ic).Y
        DX = Xc - Xd : DY = Yc - Yd
        ' al is left in the shared field in degrees; the row itself does not use it.
        al = alfa(DX, DY)
        al = 180 * al / Pi ' doi sang do
        s = DX * DX + DY * DY
        ' s is the squared length here. The start point takes +ro*DY/s² and -ro*DX/s², and the end
        ' point takes the negatives.
        dax = ro * DY / s : day = -ro * DX / s
        If Id < nd Then a((2 * Id)) = dax : a((2 * Id) + 1) = day
        If ic < nd Then a((2 * ic)) = -dax : a((2 * ic) + 1) = -day
    End Sub
    ''' <summary>
    ''' Builds T for every point and C for flagged points only. Both use dem, the sum of diem().ma
    ''' flags, the centroid (M, n) of the flagged points, and b, the square root of their summed
    ''' squared distances from that centroid. The number of columns d depends on which observation
    ''' kinds are present.
    ''' </summary>
    Private Sub Hermet()
        On Error Resume Next
        ' Under On Error Resume Next, a failing statement is skipped and execution continues with
        ' the next one.
        dem = 0 : For i = 0 To nd - 1
            dem = dem + diem(i).ma
        Next i
        Dim M As Double, n As Double
        Dim b As Double
        M = 0 : n = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then M = M + diem(i).X / dem
        Next i
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then n = n + diem(i).Y / dem
        Next i
        b = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then b = b + Math.Pow(diem(i).X - M, 2) + Math.Pow(diem(i).Y - n, 2)
        Next i
        b = Math.Sqrt(b)
        ' Distances and azimuths both present: only the two translation columns are filled, each
        ' with 1/sqrt(dem) on the matching coordinate row.
        If Not (ncanh = 0) And Not (npvi = 0) Then
            ReDim T(nxd, 2)
            d = 2
            For i = 0 To nd - 1
                T((2 * i), 0) = 1 / Math.Sqrt(dem)
                T((2 * i), 1) = 0
                T((2 * i) + 1, 0) = 0
                T((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
            Next i
        End If
        ' Distances only: a third column (Y-n)/b on X rows and -(X-M)/b on Y rows is added, a
        ' rotation about the centroid.
        If Not (ncanh = 0) And (npvi = 0) Then
            ReDim T(nxd, 3)
            d = 3
            For i = 0 To nd - 1
                T((2 * i), 0) = 1 / Math.Sqrt(dem)
                T((2 * i), 1) = 0
                T((2 * i), 2) = (diem(i).Y - n) / b
                T((2 * i) + 1, 0) = 0
                T((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
                T((2 * i) + 1, 2) = -(diem(i).X - M) / b
            Next i
        End If
        ' Azimuths only: a third column (X-M)/b and (Y-n)/b is added, a scaling about the
        ' centroid.
        If (ncanh = 0) And Not (npvi = 0) Then
            ReDim T(nxd, 3)
            d = 3
            For i = 0 To nd - 1
                T((2 * i), 0) = 1 / Math.Sqrt(dem)
                T((2 * i), 1) = 0
                T((2 * i), 2) = (diem(i).X - M) / b
                T((2 * i) + 1, 0) = 0
                T((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
                T((2 * i) + 1, 2) = (diem(i).Y - n) / b
            Next i
        End If
        ' Neither kind present: four columns, combining both translations, the rotation column and
        ' the scaling column.
        If (ncanh = 0) And (npvi = 0) Then
            ReDim T(nxd, 4)
            d = 4
            For i = 0 To nd - 1
                T((2 * i), 0) = 1 / Math.Sqrt(dem)
                T((2 * i), 1) = 0
                T((2 * i), 2) = (diem(i).Y - n) / b
                T((2 * i), 3) = (diem(i).X - M) / b
                T((2 * i) + 1, 0) = 0
                T((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
                T((2 * i) + 1, 2) = -(diem(i).X - M) / b
                T((2 * i) + 1, 3) = (diem(i).Y - n) / b
            Next i
        End If
        ' Recomputes dem, M, n and b with the same loops, so the values match those used for T.
        dem = 0 : For i = 0 To nd - 1
            dem = dem + diem(i).ma
        Next i

        M = 0 : n = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then M = M + diem(i).X / dem
        Next i
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then n = n + diem(i).Y / dem
        Next i
        b = 0
        For i = 0 To nd - 1
            If diem(i).ma = 1 Then b = b + Math.Pow(diem(i).X - M, 2) + Math.Pow(diem(i).Y - n, 2)
        Next i
        b = Math.Sqrt(b)
        ' C uses the same columns as T, but rows of points whose ma is not 1 are set to zero. This
        ' confines the columns to the flagged points.
        If Not (ncanh = 0) And Not (npvi = 0) Then
            ReDim C(nxd, 2)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then  'Gan C = T
                    C((2 * i), 0) = 1 / Math.Sqrt(dem)
                    C((2 * i), 1) = 0
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
                Else    'Xoa trong C
                    C((2 * i), 0) = 0
                    C((2 * i), 1) = 0
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 0
                End If
            Next i
        End If
        If Not (ncanh = 0) And (npvi = 0) Then
            ReDim C(nxd, 3)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then  'Gan C = T
                    C((2 * i), 0) = 1 / Math.Sqrt(dem)
                    C((2 * i), 1) = 0
                    C((2 * i), 2) = (diem(i).Y - n) / b
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
                    C((2 * i) + 1, 2) = -(diem(i).X - M) / b
                Else        'Xoa trong C
                    C((2 * i), 0) = 0
                    C((2 * i), 1) = 0
                    C((2 * i), 2) = 0
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 0
                    C((2 * i) + 1, 2) = 0
                End If
            Next i
        End If
        If (ncanh = 0) And Not (npvi = 0) Then
            ReDim C(nxd, 3)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then  'Gan C = T
                    C((2 * i), 0) = 1 / Math.Sqrt(dem)
                    C((2 * i), 1) = 0
                    C((2 * i), 2) = (diem(i).X - M) / b
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
                    C((2 * i) + 1, 2) = (diem(i).Y - n) / b
                Else        'Xoa trong C
                    C((2 * i), 0) = 0
                    C((2 * i), 1) = 0
                    C((2 * i), 2) = 0
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 0
                    C((2 * i) + 1, 2) = 0
                End If
            Next i
        End If
        If (ncanh = 0) And (npvi = 0) Then
            ReDim C(nxd, 4)
            For i = 0 To nd - 1
                If diem(i).ma = 1 Then 'Gan C = T
                    C((2 * i), 0) = 1 / Math.Sqrt(dem)
                    C((2 * i), 1) = 0
                    C((2 * i), 2) = (diem(i).Y - n) / b
                    C((2 * i), 3) = (diem(i).X - M) / b
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 1 / Math.Sqrt(dem)
                    C((2 * i) + 1, 2) = -(diem(i).X - M) / b
                    C((2 * i) + 1, 3) = (diem(i).Y - n) / b
                Else        'Xoa trong C
                    C((2 * i), 0) = 0
                    C((2 * i), 1) = 0
                    C((2 * i), 2) = 0
                    C((2 * i), 3) = 0
                    C((2 * i) + 1, 0) = 0
                    C((2 * i) + 1, 1) = 0
                    C((2 * i) + 1, 2) = 0
                    C((2 * i) + 1, 3) = 0
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' For the line from Id to ic, fs is a·R·a for the distance row and Fa is a·R·a for the azimuth
    ''' row. The running total stb grows by the line length on every call.
    ''' </summary>
    Private Sub tuongho(ByRef Id As Short, ByRef ic As Short)
        Xd = diem(Id).X
        Xc = diem(ic).X
        Yd = diem(Id).Y
        Yc = diem(ic).Y
        DX = Xc - Xd
        DY = Yc - Yd
        s = DX * DX + DY * DY
        s = Math.Sqrt(s)
        stb = stb + s
        Dim csx As Double, csy As Double
        csx = DX / s
        csy = DY / s
        For j = 0 To nxd - 1 : a(j) = 0 : Next j
        If Id < nd Then a((2 * Id)) = -csx : a((2 * Id) + 1) = -csy
        If ic < nd Then a((2 * ic)) = csx : a((2 * ic) + 1) = csy
        fs = 0
        For j = 0 To nxd - 1
            For k = 0 To nxd - 1
                ' R holds only one triangle. Element (row k, column j) with k <= j sits at R(k +
                ' ir(j)), so the indices are swapped to read the other half.
                If j >= k Then fs = fs + a(j) * a(k) * R(k + ir(j)) Else fs = fs + a(j) * a(k) * R(j + ir(k))
            Next k
        Next j
        For j = 0 To nxd - 1 : a(j) = 0 : Next j
        al = alfa(DX, DY)
        al = 180 * al / Pi  ' doi sang do
        ' Splits al into degrees de, minutes mi and seconds se in the same way as hcg.
        de = Fix(al)
        mi = Fix((al - de) * 60)
        se = ((al - de) * 60 - mi) * 60
        ' s is reset to the squared length so the azimuth coefficients below match those in hcpv.
        s = DX * DX + DY * DY
        csx = ro * DY / s   'Hs phuong trinh ht
        csy = -ro * DX / s  ' Hs phuong trinh hw
        For j = 0 To nxd - 1 : a(j) = 0 : Next j
        If Id < nd Then a((2 * Id)) = csx : a((2 * Id) + 1) = csy
        If ic < nd Then a((2 * ic)) = -csx : a((2 * ic) + 1) = -csy
        Fa = 0
        For j = 0 To nxd - 1
            For k = 0 To nxd - 1
                If j >= k Then
                    Fa = Fa + a(j) * a(k) * R(k + ir(j))
                Else
                    Fa = Fa + a(j) * a(k) * R(j + ir(k))
                End If
            Next k
        Next j
    End Sub
    ''' <summary>
    ''' Collects the distinct point pairs of the network into dohinh, starting at index 1, with
    ''' entry 0 left unused. Each pair is taken from the shared Id, ic, ig, it and ip as they stand
    ''' after each call to dc or tgp.
    ''' </summary>
    Private Sub DoHinhLuoi()
        On Error Resume Next
        ReDim dohinh(0)
        ndohinh = 0
        Soluong()
        DocTriDo()
        Dim Moi As Short
        ' Every distance adds a pair without any duplicate check.
        If ncanh Then
            For jj = 0 To ncanh - 1
                dc(canh(jj).dd, canh(jj).dc)
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = Id
                dohinh(ndohinh).dc = ic
            Next jj
        End If
        For ii = 0 To ngoc - 1
            tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)
            ' The first angle, when no distance exists, adds both of its sides directly. The
            ' search below then finds both sides and adds nothing more.
            If ndohinh = 0 Then
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = ig
                dohinh(ndohinh).dc = it
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = ig
                dohinh(ndohinh).dc = ip
            End If
            ' A side is added only if no stored pair matches it in either direction. Moi = 1 marks
            ' a match.
            If ndohinh Then
                Moi = 0
                For j = 1 To ndohinh
                    If (ig = dohinh(j).dd And it = dohinh(j).dc) Or (ig = dohinh(j).dc And it = dohinh(j).dd) Then
                        Moi = 1
                        Exit For
                    End If
                Next j
                If Moi = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = it
                End If
                Moi = 0
                For j = 1 To ndohinh
                    If (ig = dohinh(j).dd And ip = dohinh(j).dc) Or (ig = dohinh(j).dc And ip = dohinh(j).dd) Then
                        Moi = 1
                        Exit For
                    End If
                Next j
                If Moi = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = ip
                End If
            End If
        Next ii
        ' ma = 1 marks a line whose two end points both have index nd or above, meaning neither
        ' point has unknowns.
        For i = 1 To ndohinh
            If dohinh(i).dd >= nd And dohinh(i).dc >= nd Then
                dohinh(i).ma = 1
            Else
                dohinh(i).ma = 0
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds Po·a·aᵀ into R, writing only element pairs with ii &lt;= jj, at R(ii + ir(jj)). This is
    ''' the same layout that tuongho reads.
    ''' </summary>
    Private Sub ptc()
        For ii = 0 To nxd - 1
            For jj = ii To nxd - 1
                R((ii + ir(jj))) = R((ii + ir(jj))) + (a(ii) * a(jj) * Po)
            Next jj
        Next ii
    End Sub
#End Region
End Class
