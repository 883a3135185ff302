' Issue 16: help items start the hh.exe stand-in, the AutoCAD loader names a built file, map markers answer the mouse.
Imports CalviMex

Public Class HelpLoaderMapTests

    ''' <summary>The help viewers this process started that are running now: pid and command line.</summary>
    Private Shared Function Viewers() As Dictionary(Of Integer, String)
        Dim found As New Dictionary(Of Integer, String)
        For Each d In Directory.GetDirectories("/proc").Where(Function(x) IsNumeric(Path.GetFileName(x)))
            Try
                Dim line = File.ReadAllText(d & "/cmdline").Replace(vbNullChar, " ")
                Dim parent = File.ReadAllText(d & "/stat").Split(" "c)(3)
                If line.Contains("hh.exe ") AndAlso parent = CStr(Diagnostics.Process.GetCurrentProcess().Id) Then found(CInt(Path.GetFileName(d))) = line
            Catch ex As IOException
            End Try
        Next
        Return found
    End Function

    <Fact>
    Public Sub F1AndAToolFormsHelpStartTheViewerAndCalviMexGoesOn()
        Dim was = Environment.CurrentDirectory, before = Viewers().Keys
        ' Started from its folder, as the README says (where the build put hh.exe, beside CalviMex.exe).
        Environment.CurrentDirectory = Path.GetDirectoryName(GetType(frmDocument).Assembly.Location)
        Dim seen = CloseDialogs(Sub()
                                    Doc().mnuHuongdansudung.PerformClick()
                                    Doc().mnuBsdcpt.PerformClick()
                                    Pump()
                                    CType(OpenForm("frmBsdcpt"), frmBsdcpt).tbHelp.PerformClick()
                                End Sub)
        Environment.CurrentDirectory = was
        Done(OpenForm("frmBsdcpt"))
        Threading.Thread.Sleep(1500)
        Dim started = Viewers().Where(Function(v) Not before.Contains(v.Key)).ToList()
        For Each v In started : Diagnostics.Process.GetProcessById(v.Key).Kill() : Next
        Assert.Empty(seen)
        Assert.True(Doc().Visible)
        ' Both viewers still up (showing their answer), each given help.chm of the program's folder (the runner's, here).
        Dim dir = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location)
        Assert.Equal(2, started.Count)
        Assert.All(started, Sub(v) Assert.Matches(Text.RegularExpressions.Regex.Escape(dir) & ".?help\.chm $", v.Value))
    End Sub

    <Fact>
    Public Sub AutoCadLoaderIsThePlugInBesideCalviMex()
        CloseDialogs(Sub() Doc().mnuCalviMexforCAD.PerformClick())
        Dim f = CType(OpenForm("frmRegisterAutocad"), frmRegisterAutocad)
        f.cboAutoCADversion.Text = "AutoCAD2010"
        CloseDialogs(Sub() f.btLoadAssemblies.PerformClick())
        Dim loader = CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\Autodesk\AutoCAD\R18.0\ACAD-8001:409\Applications\dpsfc", "LOADER", ""))
        CloseDialogs(Sub() f.btUnloadAssemblies.PerformClick())
        Done(f)
        ' The file it names, in the folder the build put CalviMex.exe in, is IxvoRia's assembly.
        Dim plugIn = Path.Combine(Path.GetDirectoryName(GetType(frmDocument).Assembly.Location), Mid(loader, InStrRev(loader, "\") + 1))
        Assert.Equal(GetType(IxvoRia.ClsCommandMethod).Assembly.FullName, Reflection.AssemblyName.GetAssemblyName(plugIn).FullName)
    End Sub

    <Fact>
    Public Sub HoveringAMarkerShowsItsLatLng()
        CloseDialogs(Sub() Doc().mnuGoogleMaps.PerformClick())
        Dim f = CType(OpenForm("frmGoogleMaps"), frmGoogleMaps), map = f.GMapControl1
        map.Zoom = 18
        map.Position = New GMap.NET.PointLatLng(21.0, 105.8)
        Dim mouse = Sub(name As String, x As Integer, y As Integer) GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(map, {New MouseEventArgs(MouseButtons.Left, 2, x, y, 0)})
        Dim cx = map.Width \ 2, cy = map.Height \ 2
        mouse("OnMouseDoubleClick", cx, cy) ' P1 at the map's centre
        Dim m = map.Overlays(0).Markers.Single()
        mouse("OnMouseMove", cx, cy - 15) ' onto its pin
        Dim over = m.ToolTipText
        mouse("OnMouseMove", cx + 40, cy) ' off it
        Done(f)
        ' The centre is 21°N 105.8°E to within half a pixel (0.28 m, 2.7e-6° at zoom 18).
        Dim g = Text.RegularExpressions.Regex.Match(over, "^Lat=(\S+)\r\nLng=(\S+)$").Groups
        Assert.InRange(Val(g(1).Value), 21.0 - 0.00001, 21.0 + 0.00001)
        Assert.InRange(Val(g(2).Value), 105.8 - 0.00001, 105.8 + 0.00001)
        Assert.Equal("P1", m.ToolTipText)
    End Sub

End Class
