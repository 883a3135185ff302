' The file formats that sld (frmChitiet) reads observations from and rd
' (frmRaidiem) reads coordinates from, each loaded through the form's own reading routine or menu.
Imports System.Reflection
Imports IxvoRia

Public Class IxvoRiaFormatTests

    Private Shared ReadOnly Tmp As String = Path.Combine(Path.GetTempPath(), "ixvoria-format-tests")
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>Clicks a menu item; a file dialog it opens gets this file typed in, a message box is closed.</summary>
    Private Shared Function Bam(ByVal f As Object, ByVal name As String, Optional ByVal tep As String = Nothing) As List(Of String)
        Return Answer(Sub() Ctl(f, name).PerformClick(), Function(d) tep IsNot Nothing AndAlso TypeFile(d, tep))
    End Function

    ' ---- sld: observations. Known T1 (1000, 1000, 10) and T2 due east (1000, 1100, 10); station T1
    ' oriented on T2 (0°), point 1 at 90°, 100 m, zenith 90°, instrument and target 1.450: azimuth
    ' 90° + 90° = 180°, so point 1 lies 100 m south of T1 at (900, 1000, 10). The RAW file's own
    ' known points lie 1000 m further north-east and 10 m higher; South TOP's SD line gives the zenith
    ' angle first: point 1 at 180° has azimuth 270° and lies 100 m west of T1, at (1000, 900, 10). ----

    <Theory>
    <InlineData("OpenFileGSI", "do.GSI", "900.000 1000.000 10.000",
        "41....+0OCUPAR 42....+00000T1 88....+00001450",
        "41....+00000RE 42....+00000T2 ",
        "110001+00000001 21.324+09000000 22.324+09000000 31...0+00100000 87...0+00001450 ")>
    <InlineData("OpenFileGSI", "do2.GSI", "1000.000 1000.000 11.450", "41....+0OCUPAR 42....+00000T1 88....+00001450", "41....+00000RE 42....+00000T2",
        "110001+00000009 21.324+09000000 22.324+09000000 31...0+00100000 87...0+00001450", "110002+00000001 21.324+09000000 22.324+09000000")>
    <InlineData("OpenFileIDX", "do.IDX", "900.000 1000.000 10.000",
        "SETUP", "  STN_ID", "  STATION ""T1"";", "  INST_HT 1.450;", "  THEODOLITE", "  SLOPE (PT_ID, HZ, V, SD, TGT_HT)",
        "    0,""T2"",0,0.0000,90.0000,100.000,1.450;", "    1,""1"",0,90.0000,90.0000,100.000,1.450;", "END SLOPE")>
    <InlineData("OpenFileRAW", "do.RAW", "1900.000 2000.000 20.000",
        "MP,T1,,2000.000,2000.000,20.000,MOC", "MP,T2,,2000.000,2100.000,20.000,MOC",
        "ST,T1,,T2,,1.450,0.0000,0.0000", "SS,1,1.450,100.000,90.0000,90.0000,10:00:00,NHA")>
    <InlineData("OpenFileTOP", "do.TOP", "900.000 1000.000 10.000",
        "STN,T1,1.450", "XYZ,1000.000,1000.000,10.000", "BKB,T2,90.0000,0.0000", "SS,1,1.450,NHA", "SD,90.0000,90.0000,100.000")>
    <InlineData("OpenFileSDR", "do.SDR", "900.000 1000.000 10.000",
        "02TPT1                                                              1.450",
        "03NM1.450",
        "09F1                1               100.000         90.0000         90.0000")>
    <InlineData("OpenFileGT6", "do.GT6", "900.000 1000.000 10.000",
        "0_'T1_(X)1.450ABCDE", "0_+T2_ +100000m0900000+0000000d_*BS_,1.450ABCDE", "0_+1_ +100000m0900000+0900000d_*NHA_,1.450ABCDE")>
    <InlineData("mnuSouthGT6", "do.TXT", "900.000 1000.000 10.000",
        "0_'T1_(X)1.450ABCDE", "0_+T2_ +100000m0900000+0000000d_*BS_,1.450ABCDE", "0_+1_ +100000m0900000+0900000d_*NHA_,1.450ABCDE")>
    <InlineData("mnuSouthTOP", "south.TOP", "1000.000 900.000 10.000",
        "STN,T1,1.450", "XYZ,1000.000,1000.000,10.000", "BKB,T2,90.0000,0.0000", "SS,1,1.450,NHA", "SD,90.0000,180.0000,100.000")>
    Public Sub SldReadsObservationsAndComputesXyh(ByVal reader As String, ByVal name As String, ByVal xyh As String, ByVal ParamArray lines() As String)
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Chitiet(), "frmChitiet")
        Dim p = TempFile(Tmp, name, lines)
        ' A field book read before, oriented at 30°, leaves no orientation behind.
        f.GetType().GetMethod("OpenFileSLD", Flags).Invoke(f, {TempFile(Tmp, "old.SL", "tram T1 T2 30.0000 1.450", "0 100.000 0.0000 90.0000 1.450")})
        If reader.StartsWith("mnu") Then Bam(f, reader, p) Else CloseDialogs(Sub() f.GetType().GetMethod(reader, Flags).Invoke(f, {p}))
        ' RAW files carry their known points (MP records); TOP's station coordinates (XYZ) go to the
        ' known table too, which the known-points file then fills from its first row.
        If reader <> "OpenFileRAW" Then Bam(f, "mnuCoordStandard", TempFile(Tmp, "goc.TXT", "T1 1000.000 1000.000 10.000", "T2 1000.000 1100.000 10.000"))
        Dim d As DataGridView = Ctl(f, "Bangdiemdo")
        Assert.Equal("TRAM", UCase(d.Rows(0).Cells(0).Value))
        Assert.Equal("T1", Trim(d.Rows(0).Cells(1).Value))
        ' SDR station records carry no backsight: the user types it in.
        If reader = "OpenFileSDR" Then d.Rows(0).Cells(2).Value = "T2"
        Dim seen = Bam(f, "mnuTinhXYH")
        Assert.True(seen.Count = 0, String.Join("|", seen))
        Dim g As DataGridView = Ctl(f, "BangXYH")
        Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1")
        Assert.Equal(xyh, String.Join(" ", r.Cells(1).Value, r.Cells(2).Value, r.Cells(3).Value))
        Done(f)
    End Sub

    <Theory>
    <InlineData("mnuSokkiaXYZ", "goc.TXT", "P1 2345678.123 567890.456 12.345 NHA", "08TPP1              2345678.123 567890.456 12.345 NHA", "02TPP2              2345700.000 567900.000 13.000 1.450 MOC")>
    <InlineData("mnuTopconXYZCoord", "gcoord.TXT", "P1 2345678.123 567890.456 12.345 ", "0_+P1_ x+2345678123_ y+567890456_ z+12345 1A2B", "0_+P2_ x+2345700000_ y+567900000_ z+13000 3C4D")>
    <InlineData("mnuTopconXYZMean", "gmean.TXT", "P1 2345678.123 567890.456 12.345 NHA", "0_+P1_ U+2345678123m+567890456m+12345m_*0_*NHA_,1A2B3", "0_+P2_ U+2345700000m+567900000m+13000m_*0_*MOC_,3C4D5")>
    Public Sub SldReadsKnownPointFormats(ByVal menu As String, ByVal name As String, ByVal row As String, ByVal ParamArray lines() As String)
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Chitiet(), "frmChitiet")
        Bam(f, menu, TempFile(Tmp, name, lines))
        Dim g As DataGridView = Ctl(f, "BangDiemgoc")
        Dim r = g.Rows(0).Cells
        Assert.Equal(row, String.Join(" ", r(0).Value, r(1).Value, r(2).Value, r(3).Value, r(4).Value))
        Assert.Equal("P2", g.Rows(1).Cells(0).Value)
        Done(f)
    End Sub

    <Fact>
    Public Sub SldReadsAStationLineAtTheEndOfTheFile()
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Chitiet(), "frmChitiet")
        f.GetType().GetMethod("OpenFileSLD", Flags).Invoke(f, {TempFile(Tmp, "cuoi.SL", "tram T1 T2 0.0000 1.450", "1 100.000 90.0000 90.0000 1.450", "tram T2 T1 0.0000 1.500")})
        Dim d As DataGridView = Ctl(f, "Bangdiemdo")
        Dim tram = String.Join(" ", d.Rows(2).Cells(0).Value, d.Rows(2).Cells(1).Value, d.Rows(2).Cells(4).Value)
        Done(f)
        Assert.Equal("tram T2 1.500", tram)
    End Sub

    <Fact>
    Public Sub SldSavesKnownAndMeasuredDataThatItReadsBack()
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Chitiet(), "frmChitiet")
        Bam(f, "mnuCoordStandard", TempFile(Tmp, "goc.TXT", "T1 1000.000 1000.000 10.000 MOC", "T2 1000.000 1100.000 10.000"))
        f.GetType().GetMethod("OpenFileSLD", Flags).Invoke(f, {TempFile(Tmp, "do.SL", "tram T1 T2 0.0000 1.450", "1 100.000 90.0000 90.0000 1.450 NHA")})
        Dim slg = Path.Combine(Tmp, "luu.SLG"), sl = Path.Combine(Tmp, "luu.SL")
        For Each p In {slg, sl}
            If File.Exists(p) Then File.Delete(p)
        Next
        Bam(f, "mnuGhisolieugocratep", slg)
        Bam(f, "mnuGhisolieudoratep", sl)
        Done(f)
        Assert.Equal("T1" & vbTab & "1000.000" & vbTab & "1000.000" & vbTab & "10.000" & vbTab & "MOC", File.ReadAllLines(slg)(0))
        Assert.Equal("1" & vbTab & "100.000" & vbTab & "90.0000" & vbTab & "90.0000" & vbTab & "1.450" & vbTab & "NHA", File.ReadAllLines(sl)(1))
        ' Both files open again through the form's own readers and give point 1 at (900, 1000, 10).
        f = PlugIn(Sub() Call New ClsCommandMethod().Chitiet(), "frmChitiet")
        Bam(f, "mnuCoordStandard", slg)
        f.GetType().GetMethod("OpenFileSLD", Flags).Invoke(f, {sl})
        Assert.Empty(Bam(f, "mnuTinhXYH"))
        Dim g As DataGridView = Ctl(f, "BangXYH")
        Dim r = g.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1")
        Assert.Equal("900.000 1000.000 10.000", String.Join(" ", r.Cells(1).Value, r.Cells(2).Value, r.Cells(3).Value))
        Done(f)
    End Sub

    ' ---- rd: coordinates. Each file holds P1 (X 2345678.123, Y 567890.456, H 12.345, code NHA
    ' where the format has codes). ----

    <Theory>
    <InlineData("mnuSokkiaXYZ", "xyz.TXT", "P1 2345678.123 567890.456 12.345 NHA", "08TPP1              2345678.123 567890.456 12.345 NHA", "02TPP2              2345700.000 567900.000 13.000 1.450 MOC")>
    <InlineData("mnuLeicaIDX", "xyz.IDX", "P1 2345678.123 567890.456 12.345 NHA", "THEMINFO", vbTab & "1,""P1"",567890.456,2345678.123,12.345,""NHA"",MEAS;", vbTab & "2,""P2"",567900.000,2345700.000,13.000,""MOC"",FIX;", "END THEMINFO")>
    <InlineData("mnuTopconXYZCoord", "coord.TXT", "P1 2345678.123 567890.456 12.345 ", "0_+P1_ x2345678123_ y567890456_ z12345 1A2B", "0_+P2_ x2345700000_ y567900000_ z13000 3C4D")>
    <InlineData("mnuTopconXYZMeanGTS", "mean.TXT", "P1 2345678.123 567890.456 12.345 NHA", "0_+P1_ U+2345678123m+567890456m+12345m_ 0_*NHA_,1A2B3", "0_+P2_ U+2345700000m+567900000m+13000m_ 0_*MOC_,3C4D5")>
    Public Sub RdReadsCoordinateFormats(ByVal menu As String, ByVal name As String, ByVal row As String, ByVal ParamArray lines() As String)
        ' rd keeps its column order and plotting style in the registry: start from the defaults.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\App\dpfc-frmRaidiem", False)
        Dim f = PlugIn(Sub() Call New ClsCommandMethod().Raidiem(), "frmRaidiem")
        Bam(f, menu, TempFile(Tmp, name, lines))
        Dim g As DataGridView = Ctl(f, "Grid")
        Dim r = g.Rows(0).Cells
        Assert.Equal(row, String.Join(" ", r(0).Value, r(1).Value, r(2).Value, r(3).Value, r(4).Value))
        Assert.Equal("P2", g.Rows(1).Cells(0).Value)
        Done(f)
    End Sub

End Class
