' The detail survey form (frmChitiet) reads known points and observations in each
' instrument format its menus offer, computes X, Y, H ("Tính XYH") and writes its tables out.
Imports CalviMex

Public Class DetailSurveyTests

    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "detail-survey-tests")

    ''' <summary>Opens frmChitiet by its menu item on frmDocument.</summary>
    Private Shared Function Open() As frmChitiet
        Return CType(ByMenu(Doc().mnuChitiet, "frmChitiet"), frmChitiet)
    End Function

    ''' <summary>The known points KV1 and KV2 (KV2 due north of KV1, 100 m) loaded from a text file.</summary>
    Private Shared Sub Known(ByVal f As frmChitiet)
        TypeIn(TempFile(Folder, "goc.txt", "KV1 1000.000 2000.000 10.000", "KV2 1100.000 2000.000 10.500"), Sub() f.mnuCoordStandard.PerformClick())
    End Sub

    ''' <summary>Presses "Tính XYH" and returns the messages shown and the result table's rows.</summary>
    Private Shared Function Compute(ByVal f As frmChitiet, ByRef msgs As List(Of String)) As String()()
        msgs = CloseDialogs(Sub() Press(f.CmdTinhXYH))
        Return Enumerable.Range(0, f.BangXYH.RowCount).Select(Function(i) Enumerable.Range(0, 4).Select(Function(k) CStr(f.BangXYH.Rows(i).Cells(k).Value)).ToArray()).ToArray()
    End Function

    ''' <summary>Checks P1 against a hand computation. Every file below holds the same sight: station KV1
    ''' (instrument 1.450), backsight KV2 read 0°, P1 read 45°30' horizontally at zenith 90°15', slope
    ''' 25.300 m, target 1.500. KV1 to KV2 points north, so P1's azimuth is 45°30'.</summary>
    Private Shared Sub CheckP1(ByVal rows As String()(), ByVal msgs As List(Of String))
        Assert.Empty(msgs)
        Dim z = (90 + 15 / 60) * Math.PI / 180, a = 45.5 * Math.PI / 180, hd = 25.3 * Math.Sin(z)
        Dim p1 = rows.First(Function(x) x(0) = "P1")
        Assert.Equal(1000 + hd * Math.Cos(a), Val(p1(1)), 3)
        Assert.Equal(2000 + hd * Math.Sin(a), Val(p1(2)), 3)
        Assert.Equal(10 + 25.3 * Math.Cos(z) + 1.45 - 1.5, Val(p1(3)), 2)
    End Sub

    ''' <summary>Lines end with a space (t) or without; P2 was sighted without a distance.</summary>
    <Theory>
    <InlineData(" ")>
    <InlineData("")>
    Public Sub LeicaGsiComputesAsByHand(ByVal t As String)
        Dim f = Open()
        Known(f)
        ' A field book read before, oriented at 30°: the GSI station (no orientation of its own) is at 0°.
        TypeIn(TempFile(Folder, "old.sl", "TRAM KV1 KV2 30.0000 1.450", "P0 50.000 75.3000 90.0000 1.450"), Sub() f.mnuTheodolite.PerformClick())
        TypeIn(TempFile(Folder, "do.gsi", "41....+OCUPAR 42....+00000KV1 88....+00001450",
                              "41....+RE 42....+00000KV2" & t,
                              "110003+000000P1 21.324+04530000 22.324+09015000 31..00+00025300 87..10+00001500" & t,
                              "410004+nha" & t, "110005+000000P2 21.324+04530000 22.324+09015000" & t), Sub() f.mnuLeicaGSI.PerformClick())
        Assert.Equal("nha 0.000", Trim(f.Bangdiemdo.Rows(1).Cells(5).Value) & " " & f.Bangdiemdo.Rows(2).Cells(1).Value)
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Fact>
    Public Sub StadiaSubtractsTheOrientationReading()
        Dim f = Open()
        Known(f)
        f.OptInputStyle5.Checked = True
        TypeIn(TempFile(Folder, "st.sl", "TRAM KV1 KV2 30.0000 1.450", "P1 1.500 1.250 75.3000 90.0000"), Sub() f.mnuTheodolite.PerformClick())
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        ' Azimuth 75°30' - 30° = 45°30', distance 2 x (1.500 - 1.250) x 100 = 50 m, level: by hand.
        Assert.Equal("P1 1035.045 2035.663 10.200", String.Join(" ", r.First(Function(x) x(0) = "P1")))
    End Sub

    <Fact>
    Public Sub StadiaOnASlopeAndTypedShortAnglesComputeAsByHand()
        Dim f = Open()
        Known(f)
        f.OptInputStyle5.Checked = True
        TypeIn(TempFile(Folder, "st2.sl", "TRAM KV1 KV2 30.0000 1.450", "P1 1.500 1.250 75.3000 80.0000"), Sub() f.mnuTheodolite.PerformClick())
        ' Typed D.MMSS angles: "30" is 30°, "75.3" is 75°30'.
        f.Bangdiemdo.Rows(0).Cells(3).Value = "30"
        f.Bangdiemdo.Rows(1).Cells(3).Value = "75.3"
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        ' Zenith 80°: horizontal distance 50 x cos²(10°), height difference that times tan(10°).
        Assert.Empty(msgs)
        Dim v = 10 * Math.PI / 180, a = 45.5 * Math.PI / 180, hd = 50 * Math.Cos(v) ^ 2
        Dim p1 = r.First(Function(x) x(0) = "P1")
        Assert.Equal(1000 + hd * Math.Cos(a), Val(p1(1)), 3)
        Assert.Equal(2000 + hd * Math.Sin(a), Val(p1(2)), 3)
        Assert.Equal(10 + hd * Math.Tan(v) + 1.45 - 1.25, Val(p1(3)), 2)
    End Sub

    <Fact>
    Public Sub LeicaIdxComputesAsByHand()
        Dim f = Open()
        Known(f)
        ' The IDX and RAW menu handlers clear the dialog's name first; the routine they call is called here.
        f.OpenFileIDX(TempFile(Folder, "do.idx", "SETUP", "  STN_ID", "  STATION ""KV1""", "  INST_HT 1.450;", "  SLOPE", "  (ID, PT, TIME, HZ, V, SD, TH)",
                              "  0, ""KV2"", 0, 0.0000, 90.0000, 100.000, 1.500;", "  1, ""P1"", 0, 45.3000, 90.1500, 25.300, 1.500;", "END SLOPE"))
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Fact>
    Public Sub LeicaIdxSkipsASetupWithoutSights()
        Dim f = Open()
        Known(f)
        f.OpenFileIDX(TempFile(Folder, "do2.idx", "SETUP", "  STN_ID", "  STATION ""KV9""", "  INST_HT 1.400;", "  SLOPE", "  (ID, PT, TIME, HZ, V, SD, TH)", "END SLOPE",
                              "SETUP", "  STN_ID", "  STATION ""KV1""", "  INST_HT 1.450;", "  SLOPE", "  (ID, PT, TIME, HZ, V, SD, TH)",
                              "  0, ""KV2"", 0, 0.0000, 90.0000, 100.000, 1.500;", "  1, ""P1"", 0, 45.3000, 90.1500, 25.300, 1.500;", "END SLOPE"))
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Fact>
    Public Sub NikonRawReadsKnownPointsAndComputesAsByHand()
        Dim f = Open()
        f.OpenFileRAW(TempFile(Folder, "do.raw", "CO,Nikon RAW", "MP,KV1,,1000.000,2000.000,10.000,KV", "MP,KV2,,1100.000,2000.000,10.500,KV",
                              "ST,KV1,,KV2,,1.450,0.0000,0.0000", "SS,P1,1.500,25.300,45.3000,90.1500,10:00:00,nha"))
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Fact>
    Public Sub TopconTopReadsKnownPointsAndComputesAsByHand()
        Dim f = Open()
        TypeIn(TempFile(Folder, "do.top", "STN,KV2,1.500", "XYZ,1100.000,2000.000,10.500", "", "STN,KV1,1.450", "XYZ,1000.000,2000.000,10.000",
                              "BKB,KV2,0.0000,0.0000", "SS,P1,1.500,nha", "SD,45.3000,90.1500,25.300"), Sub() f.mnuTopconTOP.PerformClick())
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Fact>
    Public Sub SouthTopComputesAsByHand()
        Dim f = Open()
        Known(f)
        TypeIn(TempFile(Folder, "south.top", "STN,KV1,1.450", "BKB,KV2,0.0000,0.0000", "SS,P1,1.500,nha", "SD,90.1500,45.3000,25.300"), Sub() f.mnuSouthTOP.PerformClick())
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Fact>
    Public Sub SokkiaSdrComputesAsByHandOnceTheBacksightIsTyped()
        Dim f = Open()
        Known(f)
        TypeIn(TempFile(Folder, "do.sdr", "00NMSDR33",
                              "02TP" & "KV1".PadRight(64) & "1.450".PadRight(8) & "KV ",
                              "03NM1.500",
                              "09F1" & "KV1".PadRight(16) & "P1".PadRight(16) & "25.300".PadRight(16) & "90.1500".PadRight(16) & "45.3000".PadRight(9) & "nha "), Sub() f.mnuSokkiaSDR.PerformClick())
        ' SDR station records name no backsight: the user types it into the station row.
        Assert.Equal("KV1", CStr(f.Bangdiemdo.Rows(0).Cells(1).Value))
        f.Bangdiemdo.Rows(0).Cells(2).Value = "KV2"
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Theory>
    <InlineData("Topcon GT6")>
    <InlineData("South")>
    Public Sub GT6TextComputesAsByHand(ByVal menu As String)
        Dim f = Open()
        Known(f)
        TypeIn(TempFile(Folder, "gt6.txt", "@_'KV1_(S)1.45012345", "@_+KV2_ +100000m0900000+0000000d_*bs_,1.50012345",
                               "@_+P1_ +25300m0901500+0453000d_*nha_,1.50012345"), Sub() Call If(menu = "South", f.mnuSouthGT6, f.mnuTopconGT6).PerformClick())
        ' One station row: nothing is added after the last target.
        Assert.Equal(1, Enumerable.Range(0, f.Bangdiemdo.RowCount).Count(Function(i) CStr(f.Bangdiemdo.Rows(i).Cells(0).Value) = "TRAM"))
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Done(f)
        CheckP1(r, msgs)
    End Sub

    <Fact>
    Public Sub ResultsKnownAndMeasuredDataAreWrittenOut()
        Dim f = Open()
        Known(f)
        TypeIn(TempFile(Folder, "do.sl", "TRAM KV1 KV2 0.0000 1.450", "P1 25.300 45.3000 90.1500 1.500 nha"), Sub() f.mnuTheodolite.PerformClick())
        Dim msgs As List(Of String) = Nothing
        Dim r = Compute(f, msgs)
        Dim xyh = Path.Combine(Folder, "out.dat"), slg = Path.Combine(Folder, "out.slg"), sl = Path.Combine(Folder, "out.sl")
        For Each p In {xyh, slg, sl}
            If File.Exists(p) Then File.Delete(p)
        Next
        TypeIn(xyh, Sub() f.mnuXuattepXYH.PerformClick())
        TypeIn(slg, Sub() f.mnuGhisolieugocratep.PerformClick())
        TypeIn(sl, Sub() f.mnuGhisolieudoratep.PerformClick())
        ' A point file without codes leaves no code of the points before on its points.
        For Each m In {({"mnuTopconXYZCoord", "0_+KV1_ x+1000000_ y+2000000_ z+10000 1A2B"}), ({"mnuCoordStandard", "KV1 1000.000 2000.000 10.000"}), ({"mnuSokkiaXYZ", "08TP" & "KV1".PadRight(16) & "1000.000 2000.000 10.000"}), ({"mnuSokkiaXYZ", "02TP" & "KV1".PadRight(16) & "1000.000 2000.000 10.000 1.450"})}
            f.BangDiemgoc.Rows(0).Cells(4).Value = "nha"
            TypeIn(TempFile(Folder, "ma.txt", m(1)), Sub() CType(Ctl(f, m(0)), ToolStripItem).PerformClick())
            Assert.Equal({m(0), "KV1", ""}, {m(0), CStr(f.BangDiemgoc.Rows(0).Cells(0).Value), "" & f.BangDiemgoc.Rows(0).Cells(4).Value})
        Next
        Done(f)
        CheckP1(r, msgs)
        Dim p1 = r.First(Function(x) x(0) = "P1")
        Assert.Contains("P1" & vbTab & p1(1) & vbTab & p1(2) & vbTab & p1(3) & vbTab & "nha", File.ReadAllText(xyh))
        Assert.Contains("KV2" & vbTab & "1100.000" & vbTab & "2000.000" & vbTab & "10.500", File.ReadAllText(slg))
        Assert.Contains("P1" & vbTab & "25.300" & vbTab & "45.3000" & vbTab & "90.1500" & vbTab & "1.500" & vbTab & "nha", File.ReadAllText(sl))
    End Sub

End Class
