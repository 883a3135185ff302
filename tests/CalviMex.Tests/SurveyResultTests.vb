' Issue 14: conversion, GPS and detail-survey results from their menus (and IxvoRia's sld and LV),
' each against a figure worked out by hand.
Imports System.Reflection
Imports CalviMex
Imports Autodesk.AutoCAD.DatabaseServices

Public Class SurveyResultTests

    Private Const Folder As String = "i14-res"

    ''' <summary>Runs a menu action; its file dialog gets this file typed in.</summary>
    Private Shared Sub Pick(ByVal action As Action, ByVal file As String)
        Answer(action, Function(d) TypeFile(d, file))
    End Sub

    ''' <summary>A control of an IxvoRia form (Friend there), by name.</summary>
    Private Shared Function M(ByVal f As Object, ByVal name As String) As Object
        Return f.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(f)
    End Function

    Private Shared Function Chitiet() As frmChitiet
        CloseDialogs(Sub() Doc().mnuChitiet.PerformClick())
        Dim f = Application.OpenForms.OfType(Of frmChitiet)().First()
        ' KV2 lies 100 m north of KV1.
        Pick(Sub() f.mnuCoordStandard.PerformClick(), TempFile(Folder, "goc.txt", "KV1 1000.000 2000.000 10.000", "KV2 1100.000 2000.000 10.500"))
        Return f
    End Function

    ''' <summary>Presses "Tính XYH", closes the form and returns the result row of this point.</summary>
    Private Shared Function Xyh(ByVal f As frmChitiet, ByVal name As String) As String
        CloseDialogs(Sub() Press(f.CmdTinhXYH))
        Dim r = f.BangXYH.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = name).Cells
        Done(f)
        Return String.Join(" ", r(0).Value, r(1).Value, r(2).Value, r(3).Value)
    End Function

    Private Shared Function Sld() As Form
        CloseDialogs(Sub() Call New IxvoRia.ClsCommandMethod().Chitiet())
        Dim f = Application.OpenForms.Cast(Of Form)().Last(Function(x) x.GetType().FullName = "IxvoRia.frmChitiet")
        ' T2 lies 100 m east of T1; station T1 oriented on T2, point 1 read 90°, 100 m, level: 100 m south of T1.
        Pick(Sub() M(f, "mnuCoordStandard").PerformClick(), TempFile(Folder, "sldgoc.TXT", "T1 1000.000 1000.000 10.000", "T2 1000.000 1100.000 10.000"))
        Return f
    End Function

    <Fact>
    Public Sub LatLonDecimalFileGivesBFromLatitude()
        CloseDialogs(Sub() Doc().mnuCDWGS84VN2000.PerformClick())
        Dim f = CType(OpenForm("frmCDWGS84VN2000"), frmCDWGS84VN2000)
        Pick(Sub() f.mnuOpenFile.PerformButtonClick(), TempFile(Folder, "ll.BLH", "WGS84 - Lat/Lon - decimal", "P1 21.025 105.803 10"))
        CloseDialogs(Sub()
                         f.cboHemoi.Text = "WGS84 (XY)"
                         f.txtDomoi.Text = "105" : f.txtPhutmoi.Text = "45" : f.CboMuichieumoi.Text = "3*"
                         f.Command1.PerformClick()
                     End Sub)
        Dim r = f.Table1.Rows(0).Cells
        Dim s = String.Join(" ", r(1).Value, r(2).Value, r(4).Value, r(5).Value)
        Done(f)
        ' 21.025° = 21°01'30", 105.803° = 105°48'10.8"; Transverse Mercator (WGS84, 105°45', k 0.9999) by hand.
        Assert.Equal("21 01 30.00000 105 48 10.80000 2325613.129 505508.963", s)
    End Sub

    <Fact>
    Public Sub GpsProTablesGiveTheCalculatedHeights()
        Dim p = TempFile(Folder, "gpspro.txt", "PROJ1 GPSPro",
                         "Accuracy of Wgs84coordinate & Point after Adjustment", "ID X Y Z",
                         "A001 Fix -1600000.000 5700000.000 2300000.000", "B001 -1600100.000 5700200.000 2300300.000",
                         "ID Status B L H B Cor. L Cor. H Cor.(mm) Name",
                         "A001 Fix 21.3045123N 105.4500000E 5.000", "B001 21.3055000N 105.4510000E 6.000",
                         "Conversion with Grid Allocation", "From To", "A001--B001 500.000",
                         "Accuracy of Coordinate & Point after Adjustment", "ID X Y mx my",
                         "A001 1000.000 2000.000 10 10", "B001 1300.000 2400.000 10 10",
                         "Altitude Calculation", "ID H dH mH", "A001 21.111 0 3", "B001 24.333 0 4", "Grid coordinate X Y")
        CloseDialogs(Sub() Doc().mnuBientapGPS.PerformClick())
        Dim f = CType(OpenForm("frmBientapGPS"), frmBientapGPS)
        Pick(Sub() Press(f.btReadGPSPro), p)
        CloseDialogs(Sub() Press(f.CmdBientapGPSPro))
        Dim t = Doc().rtfText.Text
        Done(f)
        Answer(Sub() Done(OpenForm("frmDrawing")), Function(d) ClickButton(d, "No"))
        ' Table 6: H 21.111 and 24.333; table 7: dH 24.333 - 21.111 = 3.222, mdH sqrt(3² + 4²) mm = 0.005
        ' (the report's text runs table cells together).
        Assert.Contains("1000.0002000.000 21.111", t)
        Assert.Contains("1300.0002400.000 24.333", t)
        Assert.Contains("3.2220.005", t)
    End Sub

    <Fact>
    Public Sub StadiaSubtractsTheOrientationReading()
        Dim f = Chitiet()
        f.OptInputStyle5.Checked = True
        Pick(Sub() f.mnuTheodolite.PerformClick(), TempFile(Folder, "st.SL", "TRAM KV1 KV2 30.0000 1.450", "P1 1.500 1.250 75.3000 90.0000"))
        ' Azimuth 75°30' - 30° = 45°30', distance 2 x (1.500 - 1.250) x 100 = 50 m, level: by hand.
        Assert.Equal("P1 1035.045 2035.663 10.200", Xyh(f, "P1"))
    End Sub

    <Fact>
    Public Sub GsiStationReadsNoOrientationOfAnEarlierFile()
        Dim f = Chitiet()
        Pick(Sub() f.mnuTheodolite.PerformClick(), TempFile(Folder, "old.SL", "TRAM KV1 KV2 30.0000 1.450", "P0 50.000 75.3000 90.0000 1.450"))
        Pick(Sub() f.mnuLeicaGSI.PerformClick(), TempFile(Folder, "do.gsi", "41....+OCUPAR 42....+00000KV1 88....+00001450", "41....+RE 42....+00000KV2 ",
                                                          "110003+000000P1 21.324+04530000 22.324+09015000 31..00+00025300 87..10+00001500 "))
        ' P1 read 45°30' from north, zenith 90°15', slope 25.300, instrument 1.450, target 1.500: by hand.
        Assert.Equal("P1 1017.733 2018.045 9.840", Xyh(f, "P1"))
    End Sub

    <Fact>
    Public Sub SldGsiStationReadsNoOrientationOfAnEarlierFile()
        Dim f = Sld()
        Pick(Sub() M(f, "mnuTheodolite").PerformClick(), TempFile(Folder, "sldold.SL", "tram T1 T2 30.0000 1.450", "1 100.000 90.0000 90.0000 1.450"))
        Pick(Sub() M(f, "mnuLeicaGSI").PerformClick(), TempFile(Folder, "sld.GSI", "41....+0OCUPAR 42....+00000T1 88....+00001450", "41....+00000RE 42....+00000T2 ",
                                                                "110001+00000001 21.324+09000000 22.324+09000000 31...0+00100000 87...0+00001450 "))
        CloseDialogs(Sub() M(f, "mnuTinhXYH").PerformClick())
        Dim r = CType(M(f, "BangXYH"), DataGridView).Rows(2).Cells
        Dim s = String.Join(" ", r(0).Value, r(1).Value, r(2).Value, r(3).Value)
        Done(f)
        ' The GSI station row reads 0, not the 30° of the field book read before it.
        Assert.Equal("1 900.000 1000.000 10.000", s)
    End Sub

    <Fact>
    Public Sub SldPlotsEachPointOnce()
        Dim f = Sld()
        M(f, "rdPointAttribute").Checked = True
        Pick(Sub() M(f, "mnuTheodolite").PerformClick(), TempFile(Folder, "sld.SL", "tram T1 T2 0.0000 1.450", "1 100.000 90.0000 90.0000 1.450", "2 50.000 0.0000 90.0000 1.500"))
        CloseDialogs(Sub() M(f, "mnuTinhXYH").PerformClick())
        Dim db = Autodesk.AutoCAD.ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database
        Dim ins As New List(Of String)
        Dim h As ObjectEventHandler = Sub(o, e) If TypeOf e.DBObject Is BlockReference Then ins.Add(e.DBObject.ToString().Split(" "c)(2))
        AddHandler db.ObjectAppended, h
        CloseDialogs(Sub() M(f, "mnuHienThi").PerformClick())
        RemoveHandler db.ObjectAppended, h
        ' T1, T2, point 1 and point 2 (50 m east of T1, 1.450 - 1.500 lower), each at (Y, X, H).
        Assert.Equal({"1000,1000,10", "1100,1000,10", "1000,900,10", "1050,1000,9.95"}, ins.ToArray())
    End Sub

End Class
