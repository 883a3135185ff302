''' <summary>
''' Converts survey coordinates between plane grid values, geodetic latitude and longitude, and
''' earth-centred XYZ, and shifts XYZ between two datums with a seven-parameter linear transform.
''' Angles are in radians. The ellipsoid is defined by the semi-axes aa and bb, and the grid uses
''' the scale mo, the central meridian Lo and a 500000 offset on Y. Each function returns its
''' results as one space-separated string. The four projection and XYZ functions also leave those
''' results in the module fields B, L, H, X, Y or Z, except where a parameter of the same name
''' shadows the field.
''' </summary>
Module mdTransfer
    'Tu toa docacto du va d vuong goc (X;Y) - he VN-2000 sang toa do dia ly (L;B) -he WGS-84
    Public B As Double
    Public L As Double
    Public H As Double
    Public X As Double
    Public Y As Double
    Public Z As Double
    ''' <summary>
    ''' Inverts BLtoXY. The meridian arc X/mo is turned into the footpoint latitude by iteration,
    ''' and series in the easting then give B and the longitude offset from Lo. B is not a parameter
    ''' here, so its first estimate uses whatever the module field B holds; that value only seeds
    ''' the iteration.
    ''' </summary>
    Function XYtoBL(ByVal aa As Double, ByVal bb As Double, ByVal mo As Double, ByVal X As Double, ByVal Y As Double, ByVal Lo As Double) As String
        Dim e2 As Double
        Dim a0 As Double
        Dim a2 As Double
        Dim a4 As Double
        Dim a6 As Double
        Dim a8 As Double
        Dim a1 As Double
        Dim a3 As Double
        Dim a5 As Double
        Dim a7 As Double
        Dim Bo As Double
        Dim Bo1 As Double
        Dim Xo As Double
        Dim n As Double
        Dim r As Double
        Dim V As Double
        Dim t As Double
        Dim k As Double

        ' e2 is the first eccentricity squared. a1, a3, a5, a7 and a9 become the meridian-arc
        ' series coefficients that BLtoXY also builds.
        e2 = 1 - (bb * bb) / (aa * aa)

        a0 = aa * (1 - e2)
        a2 = 3 * e2 * a0 / 2
        a4 = 5 * e2 * a2 / 4
        a6 = 7 * e2 * a4 / 6
        a8 = 9 * e2 * a6 / 8

        a1 = a0 + a2 / 2 + 3 * a4 / 8 + 5 * a6 / 16 + 35 * a8 / 128
        a3 = a2 / 2 + a4 / 2 + 15 * a6 / 32 + 7 * a8 / 16
        a5 = a4 / 8 + 3 * a6 / 16 + 7 * a8 / 32

        a7 = a6 / 32 + a8 / 16

        Dim a9 As Double
        a9 = a8 / 128

        'Giai theo phuong phap lap
        Y = Y - 500000

        Xo = X / mo
        Bo1 = Xo / a1 + (a3 * Math.Sin(2 * B) / 2 - a5 * Math.Sin(4 * B) / 4 + a7 * Math.Sin(6 * B) / 6 - a9 * Math.Sin(8 * B) / 8) / a1

        ' Fixed-point iteration on B = (arc + a3 sin2B/2 - a5 sin4B/4 + a7 sin6B/6 - a9
        ' sin8B/8)/a1, which inverts BLtoXY's arc formula. It stops when successive values differ
        ' by at most 1E-14 radians.
        Do
            Bo = Bo1
            Bo1 = Xo / a1 + (a3 * Math.Sin(2 * Bo) / 2 - a5 * Math.Sin(4 * Bo) / 4 + a7 * Math.Sin(6 * Bo) / 6 - a9 * Math.Sin(8 * Bo) / 8) / a1
        Loop Until Math.Abs(Bo1 - Bo) <= 0.00000000000001
        'END Giai theo phuong phap lap

        n = Bo1

        t = Math.Tan(n)
        V = aa / Math.Sqrt(1 - e2 * Math.Sin(n) * Math.Sin(n))
        r = (1 - e2) * V / (1 - e2 * Math.Sin(n) * Math.Sin(n))
        k = (1 - e2 * Math.Sin(n) * Math.Sin(n)) / (1 - e2)

        'Tinh vi do va kinh do
        B = n + (t / (mo * r)) * (-(Y ^ 2) / (2 * mo * V) + (Y ^ 4) / (24 * (mo ^ 3) * (V ^ 3)) * (-4 * (k ^ 2) + 9 * k * (1 - (t ^ 2)) + 12 * (t ^ 2)) - (Y ^ 6) / (720 * (mo ^ 5) * (V ^ 5)) * (8 * (k ^ 4) * (11 - 24 * (t ^ 2)) - 12 * (k ^ 3) * (21 - 71 * (t ^ 2)) + 15 * (k ^ 2) * (15 - 98 * (t ^ 2) + 15 * (t ^ 4)) + 180 * k * (5 * (t ^ 2) - 3 * (t ^ 4)) + 360 * (t ^ 4)) + (Y ^ 8) / (40320 * (mo ^ 7) * (V ^ 7)) * (1385 + 3633 * (t ^ 2) + 4095 * (t ^ 4) + 1575 * (t ^ 6)))
        L = Lo + (Y / (mo * V) - (Y ^ 3) / (6 * (mo ^ 3) * (V ^ 3)) * (k + 2 * (t ^ 2)) + (Y ^ 5) / (120 * (mo ^ 5) * (V ^ 5)) * (-4 * (k ^ 3) * (1 - 6 * (t ^ 2)) + (k ^ 2) * (9 - 68 * (t ^ 2)) + 72 * k * (t ^ 2) + 24 * (t ^ 4)) - (Y ^ 7) / (5040 * (mo ^ 7) * (V ^ 7)) * (61 + 662 * (t ^ 2) + 1320 * (t ^ 4) + 720 * (t ^ 6))) / Math.Cos(n)

        ' The Double values are written in the current culture's number format.
        XYtoBL = B & " " & L
    End Function
    'Tu toa do dia ly (L;B) -he WGS-84 voi mo=0,9996 sang toa do phang (X;Y) voi Lo=105*
    Function BLtoXY(ByVal aa As Double, ByVal bb As Double, ByVal mo As Double, ByVal B As Double, ByVal L As Double, ByVal Lo As Double) As String
        Dim e2 As Double
        Dim a0 As Double
        Dim a2 As Double
        Dim a4 As Double
        Dim a6 As Double
        Dim a8 As Double
        Dim a1 As Double
        Dim a3 As Double
        Dim a5 As Double
        Dim a7 As Double
        Dim n As Double
        Dim V As Double
        Dim t As Double
        Dim k As Double
        Dim y1 As Double

        e2 = 1 - (bb * bb) / (aa * aa)
        a0 = aa * (1 - e2)
        a2 = 3 * e2 * a0 / 2
        a4 = 5 * e2 * a2 / 4
        a6 = 7 * e2 * a4 / 6
        a8 = 9 * e2 * a6 / 8

        a1 = a0 + a2 / 2 + 3 * a4 / 8 + 5 * a6 / 16 + 35 * a8 / 128
        a3 = a2 / 2 + a4 / 2 + 15 * a6 / 32 + 7 * a8 / 16
        a5 = a4 / 8 + 3 * a6 / 16 + 7 * a8 / 32

        a7 = a6 / 32 + a8 / 16

        Dim a9 As Double
        a9 = a8 / 128

        V = aa / Math.Sqrt(1 - e2 * Math.Sin(B) * Math.Sin(B))

        L = L - Lo

        t = Math.Tan(B)
        k = (1 - e2 * Math.Sin(B) * Math.Sin(B)) / (1 - e2)

        n = (a1 * B - (a3 * Math.Sin(2 * B)) / 2 + (a5 * Math.Sin(4 * B)) / 4 - (a7 * Math.Sin(6 * B)) / 6 + (a9 * Math.Sin(8 * B)) / 8)
        'X
        X = n + V * Math.Sin(B) * Math.Cos(B) * L * L / 2 + V * Math.Sin(B) * (Math.Cos(B) ^ 3) * (4 * (k ^ 2) + k - (t ^ 2)) * (L ^ 4) / 24
        y1 = V * Math.Sin(B) * ((L ^ 6) / 720) * (Math.Cos(B) ^ 5) * (8 * (k ^ 4) * (11 - 24 * (t ^ 2)) - 28 * (k ^ 3) * (1 - 6 * (t ^ 2)) + (k ^ 2) * (1 - 32 * (t ^ 2)) - k * 2 * (t ^ 2) + (t ^ 4)) + V * Math.Sin(B) * ((L ^ 8) / 40320) * (Math.Cos(B) ^ 7) * (1385 - 3111 * (t ^ 2) + 543 * (t ^ 4) - (t ^ 6))
        X = (X + y1) * mo

        'Y
        Y = V * L * Math.Cos(B) + V * ((L ^ 3) / 6) * (Math.Cos(B) ^ 3) * (k - (t ^ 2))
        y1 = V * ((L ^ 5) / 120) * (Math.Cos(B) ^ 5) * (4 * (k ^ 3) * (1 - 6 * (t ^ 2)) + (k ^ 2) * (1 + 8 * (t ^ 2)) - 2 * k * (t ^ 2) + (t ^ 4)) + V * ((L ^ 7) / 5040) * (Math.Cos(B) ^ 7) * (61 - 479 * (t ^ 2) + 179 * (t ^ 4) - (t ^ 6))
        Y = (Y + y1) * mo + 500000

        BLtoXY = X & " " & Y

    End Function
    'Chuyen tu toa do dia ly (B;L;H) sang toa do vuong goc khong gian (X;Y;Z)
    Function BLHtoXYZ(ByVal aa As Double, ByVal bb As Double, ByVal B As Double, ByVal L As Double, ByVal H As Double) As String
        Dim N As Double
        ' N is the prime vertical radius, which equals aa/sqrt(1 - e2 sin^2 B). Z uses bb^2/aa^2 =
        ' 1 - e2, so H = 0 puts the point on the ellipsoid.
        N = (aa * aa) / Math.Sqrt(aa * aa * Math.Cos(B) * Math.Cos(B) + bb * bb * Math.Sin(B) * Math.Sin(B))
        X = (N + H) * Math.Cos(B) * Math.Cos(L)
        Y = (N + H) * Math.Cos(B) * Math.Sin(L)
        Z = ((bb * bb * N) / (aa * aa) + H) * Math.Sin(B)
        BLHtoXYZ = X & " " & Y & " " & Z
    End Function
    'Chuyen tu toa do vuong goc khong gian (X;Y;Z) sang toa do dia ly (B;L;H)
    Function XYZtoBLH(ByVal aa As Double, ByVal bb As Double, ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As String
        Dim S As Double
        Dim N As Double
        Dim dk As Boolean
        Dim e2 As Double
        Dim Bo As Double
        ' S is the distance from the polar axis. Latitude starts at the H = 0 value and is refined
        ' from the current N and H until successive estimates differ by at most 1E-10; H comes
        ' from the last pass.
        S = Math.Sqrt(X * X + Y * Y)
        e2 = 1 - (bb * bb) / (aa * aa)
        Bo = Math.Atan((Z * aa * aa) / (S * bb * bb))
        Do
            N = aa * aa / Math.Sqrt(aa * aa * Math.Cos(Bo) * Math.Cos(Bo) + bb * bb * Math.Sin(Bo) * Math.Sin(Bo))
            H = S / Math.Cos(Bo) - N
            B = Math.Atan(Z / (S * (1 - e2 * N / (N + H))))
            If Math.Abs(B - Bo) <= 0.0000000001 Then
                dk = True
            Else
                Bo = B
                dk = False
            End If
        Loop Until (dk = True)

        ' A negative arctangent is raised by Pi, so L lies in [0, Pi) for a finite Y/X.
        L = Math.Atan(Y / X)
        If L < 0 Then L += Pi

        XYZtoBLH = B & " " & L & " " & H
    End Function
    ''' <summary>
    ''' Computes XYZ' = T + (1 + ds)·XYZ + R·XYZ, where R holds the small rotations d1, d2 and d3 in
    ''' skew-symmetric form. Geotools selects the second parameter set, and with all parameters at
    ''' zero the point comes back unchanged.
    ''' </summary>
    Function XYZ_WGS84toXYZ_VN2000(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, Optional ByVal Geotools As Boolean = False) As String
        Dim dtx As Double
        Dim dty As Double
        Dim dtz As Double
        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double
        Dim ds As Double
        Dim XX As Double
        Dim YY As Double
        Dim ZZ As Double
        If Geotools Then
            dtx = 192.87281891234164
            dty = 39.381637014035576
            dtz = 111.20160036164359
            d1 = -0.000000009933832325934383
            d2 = -0.000000002430564908874545
            d3 = 0.000000016222835397287277
            ds = -0.000000018783119
        Else
            dtx = 191.90441429
            dty = 39.30318279
            dtz = 111.45032835
            d1 = 0.00000004503124003070565
            d2 = -0.00000009577392459445841
            d3 = 0.00000002071957925231444
            ds = -0.0000002529062780309843
        End If

        XX = dtx + ds * X + (X + d3 * Y - d2 * Z)
        YY = dty + ds * Y + (-d3 * X + Y + d1 * Z)
        ZZ = dtz + ds * Z + (d2 * X - d1 * Y + Z)

        XYZ_WGS84toXYZ_VN2000 = XX & " " & YY & " " & ZZ

    End Function
    ''' <summary>
    ''' Uses the forward formula with parameters of opposite sign, which reverses the shift up to
    ''' second-order terms in the rotations and scale.
    ''' </summary>
    Function XYZ_VN2000toXYZ_WGS84(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, Optional ByVal Geotools As Boolean = False) As String
        Dim dtx As Double
        Dim dty As Double
        Dim dtz As Double
        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double
        Dim ds As Double
        Dim XX As Double
        Dim YY As Double
        Dim ZZ As Double

        If Geotools Then
            dtx = -192.87281891234164
            dty = -39.381637014035576
            dtz = -111.20160036164359
            d1 = 0.000000009933832325934383
            d2 = 0.000000002430564908874545
            d3 = -0.000000016222835397287277
            ds = 0.000000018783119
        Else
            dtx = -191.90441429
            dty = -39.30318279
            dtz = -111.45032835
            d1 = -0.00000004503124003070565
            d2 = 0.00000009577392459445841
            d3 = -0.00000002071957925231444
            ds = 0.000000252906277919962
        End If

        XX = dtx + ds * X + (X + d3 * Y - d2 * Z)
        YY = dty + ds * Y + (-d3 * X + Y + d1 * Z)
        ZZ = dtz + ds * Z + (d2 * X - d1 * Y + Z)

        XYZ_VN2000toXYZ_WGS84 = XX & " " & YY & " " & ZZ
    End Function

End Module
