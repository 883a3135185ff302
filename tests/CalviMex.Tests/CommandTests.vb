' IxvoRia's drawing commands of ClsCommandMethod, run in the host: each command run in the
' example host with its prompts answered on standard input, grouped by what the commands touch.
Imports System.Text.RegularExpressions

Public Class CommandTests

    ''' <summary>The listing lines "+ handle TYPE ..." of the entities the run added, in order.</summary>
    Private Shared Function Added(ByVal out As String) As List(Of String)
        Return Regex.Matches(out, "^\+ .*$", RegexOptions.Multiline).Cast(Of Match)().Select(Function(m) m.Value.TrimEnd()).ToList()
    End Function

    ' --- blocks and attributes ---

    <Fact>
    Public Sub AttributeBlockIsDefinedInsertedAndListed()
        Dim out = RunHost("AddBlockTest", "attblock", "attblock", "AddBlockTest", "LISTATT", "all", "CreatingABlock", "CreatingABlock")
        Assert.DoesNotContain("Error", out)
        ' AddBlockTest before attblock inserts nothing; a second attblock refills the same definition.
        Dim adds = Added(out)
        Assert.Single(adds)
        Assert.Matches("^\+ \w+ INSERT layer=0 2,4,6 text=""My_Attblock data1=att1 data2=att2""$", adds(0))
        Assert.Contains("Block: My_Attblock" & vbLf & "  Attribute Tag: data1" & vbLf & "    Attribute String: att1" & vbLf &
                        "  Attribute Tag: data2" & vbLf & "    Attribute String: att2", out.Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub BlockQueriesTakeOnlyBlockReferences()
        Dim file = Path.Combine(Path.GetDirectoryName(GetType(CommandTests).Assembly.Location), "Drawing1.txt")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Dim out = RunHost("attblock", "AddBlockTest", "CreateLeader", "GetAttBlock", "all", "GetBlock", "all")
        Try
            ' The leader picked with the block is filtered out instead of failing the cast.
            Assert.DoesNotContain("Error", out)
            Assert.Equal(2, Regex.Matches(out, "Att: data\d : att\d").Count)
            Dim lines = IO.File.ReadAllLines(file)
            Assert.Single(lines)
            Assert.EndsWith(" - 0 - Điểm chèn: 2-4", lines(0))
        Finally
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub

    ' --- dictionaries and xrecords ---

    <Fact>
    Public Sub EmployeeListSkipsABlockWithoutEmployeeData()
        Dim out = RunHost("attblock", "AddBlockTest", "LISTEMPLOYEES", "all")
        Assert.DoesNotContain("Error Listing Employees", out)
        Assert.Matches("Select objects:  all\s+----------------------", out)
    End Sub

    ' --- selection and prompts ---

    <Fact>
    Public Sub PromptsGiveBackWhatWasTyped()
        Dim out = RunHost("GetStringFromUser", "Nguyen Van A", "GetKeywordFromUser", "circle",
                          "GetIntegerOrKeywordFromUser", "7", "GetIntegerOrKeywordFromUser", "Big", "GetIntegerOrKeywordFromUser", "",
                          "GetIntegerOrKeywordFromUser", "0", "TEST1", "AngleFromXAxis", "PB", "GetPointsFromUser", "1,2", "5,6.5", "ZE")
        Assert.DoesNotContain("Error", out)
        Assert.Contains("The name entered was: Nguyen Van A", out)
        Assert.Contains("Entered keyword: Circle", out)
        Assert.Contains("Entered value: 7", out)
        Assert.Contains("Entered keyword: Big", out)
        Assert.Contains("Entered keyword: Regular", out)   ' Enter takes the default keyword
        Assert.Contains("Entered value: 0", out)           ' zero is refused: no value
        Assert.Contains("Command: _POINT 1,1,0", out)
        Assert.Contains("Angle from XAxis: 180", out)      ' 450 - 270 for the vector pointing down
        Assert.Contains("Testing Progress Bar.........." & vbLf, out.Replace(vbCr, ""))
        Assert.Contains("Command: ._zoom _all", out)
        Assert.Equal({"LINE layer=0 1,2,0 5,6.5,0"}, Added(out).Select(Function(l) l.Substring(l.IndexOf(" "c, 2) + 1)))
    End Sub

    <Fact>
    Public Sub SelectionsCountFilterAndListThePickedObjects()
        Dim out = RunHost("CreateLeader", "GetPointsFromUser", "0,0", "10,5", "AddRegion",
                          "FilterSelectionSet", "all", "FilterMtextWildcard", "all", "CheckForPickfirstSelection", "all",
                          "gd", "last", "gd", "", "NETSELECT", "sl", "last", "PFT1", "last")
        Assert.DoesNotContain("Error", out)
        Assert.Equal(2, Regex.Matches(out, "Select objects:  all\s+Number of objects selected: 1").Count)   ' one LINE, one REGION
        Assert.Matches("Number of objects in Pickfirst selection: 0\s+Select objects:  all\s+Number of objects selected: 3", out)
        Assert.Matches("ObjectId: \(\d+\)\.", out)
        Assert.Contains("Autodesk.AutoCAD.DatabaseServices.Leader" & vbCrLf & "Autodesk.AutoCAD.DatabaseServices.Line" & vbCrLf &
                        "Autodesk.AutoCAD.DatabaseServices.Region" & vbCrLf, out.Replace(vbCr, "").Replace(vbLf, vbCrLf))
        ' sl colours the region green and shows its type in a message box (answered by the host).
        Assert.Matches("message: Autodesk.AutoCAD.DatabaseServices.Region\s+message: .+\s+Number of objects in Pickfirst selection: 1", out)
        Assert.Matches("Type:        Autodesk.AutoCAD.DatabaseServices.Region(.|\n)*ColorIndex: 3", out)
    End Sub

    ' --- regions and curves ---

    <Fact>
    Public Sub RegionsBecomeTheirBoundaryCurves()
        Dim out = RunHost("AddRegion", "RTP", "last", "CreateCompositeRegions", "RTP", "last", "NETSELECT")
        Assert.DoesNotContain("Error", out)
        Dim adds = Added(out).Select(Function(l) l.Substring(l.IndexOf(" "c, 2) + 1)).ToList()
        Assert.Equal({"REGION layer=0 2,2,0 -3,-3,0 7,7,0 text=""area=78.5398""", "CIRCLE layer=0 2,2,0 -3,-3,0 7,7,0",
                      "REGION layer=0 4,4,0 2,2,0 6,6,0 text=""area=9.4248""",
                      "CIRCLE layer=0 4,4,0 2,2,0 6,6,0", "CIRCLE layer=0 4,4,0 3,3,0 5,5,0"}, adds)
        ' The regions were erased once replaced.
        Assert.DoesNotContain("DatabaseServices.Region", out)
    End Sub

    <Fact>
    Public Sub CurvesMeshAndTextsAreDrawnFromTheirPoints()
        Dim out = RunHost("AddSpline", "Create3DMesh", "CreateLeader", "CreateMText", "Polyline_2D_3D", "LV", "last", "c3p", "LV", "last")
        Assert.DoesNotContain("Error", out)
        Dim adds = Added(out).Select(Function(l) l.Substring(l.IndexOf(" "c, 2) + 1)).ToList()
        Assert.Equal("SPLINE layer=0 0,0,0 5,5,0 10,0,0 15,6,0", adds(0))
        ' A 3 x 3 mesh has nine vertices.
        Assert.Equal("POLYLINE layer=0 0,0,20 2,10,1 4,0,10 0,2,0 2,12,31 14,2,0 0,4,20 2,4,12 34,14,20", adds(1))
        Assert.Equal("LEADER layer=0 0,0,0 4,4,0 4,5,0", adds(2))
        Assert.Equal("MTEXT layer=0 2,2,0 text=""This is a text string for the MText object.""", adds(3))
        Assert.Equal("LWPOLYLINE layer=0 1,1,0 1,2,0 2,2,0", adds(4))
        Assert.Equal("POLYLINE layer=0 1,1,0 2,1,0 2,2,0", adds(5))
        Assert.Contains("2D polyline (red): " & vbLf & "(1,1)" & vbLf & "(1,2)" & vbLf & "(2,2)", out)
        Assert.Contains("3D polyline (blue): " & vbLf & "(1,1,0)" & vbLf & "(2,1,0)" & vbLf & "(2,2,0)", out)
        ' LV on a 3D polyline prints each vertex's position; 16 fitted points for c3p's closed polyline.
        Assert.Matches("Select a polyline last\s+\(1,1,0\)\s+\(2,1,0\)\s+\(2,2,0\)\s+Command: c3p", out)
        Assert.Matches("^\+ \w+ POLYLINE layer=0 30,0,0 43.125,1.875,1.875 (\S+ ){13}16.875,1.875,1.875$", Added(out)(6))
    End Sub

    <Fact>
    Public Sub AreaFieldShowsTheAreaOfThePickedPolyline()
        Dim out = RunHost("Polyline_2D_3D", "AddAreaField", "9", "3,3", "AddAreaField", "A")
        Dim adds = Added(out)
        Assert.StartsWith("+ 9 LWPOLYLINE", adds(0))
        ' Triangle (1,1) (1,2) (2,2): half of a unit square.
        Assert.Matches("\+ \w+ MTEXT layer=0 3,3,0 text=""0.5000""", out)
        ' A 3D polyline is no Polyline: refused.
        Assert.Matches("Select a polyline A\s+Select polyline", out)
        Assert.Equal(3, adds.Count)
    End Sub

    ' --- layers and spaces ---

    <Fact>
    Public Sub ToggleSpaceSwitchesBetweenPaperAndModelSpace()
        Dim out = RunHost("CreateLeader", "ToggleSpace", "NETSELECT", "ToggleSpace", "NETSELECT", "ToggleSpace", "NETSELECT", "RemoveMyLayer")
        Assert.DoesNotContain("Error", out)
        ' Paper space (empty), model space through the layout, paper space again.
        Dim listed = Regex.Matches(out, "Command: NETSELECT\s+(Autodesk\S+)?").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
        Assert.Equal({"", "Autodesk.AutoCAD.DatabaseServices.Leader", ""}, listed)
        Assert.Contains("'MyLayer' does not exist", out)
    End Sub

End Class
