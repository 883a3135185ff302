' Issue "IxvoRia builds and its commands run in an AutoCAD stand-in host".
Public Class HostTests

    <Fact>
    Public Sub GetPointsFromUserAddsTheLineBetweenTwoTypedPoints()
        Dim out = RunHost("GetPointsFromUser", "1,2", "5,6.5")
        Assert.Matches("\+ \w+ LINE layer=0 1,2,0 5,6\.5,0", out)
    End Sub

    <Theory>
    <InlineData("bsmb", "frmBsmb")>
    <InlineData("sld", "frmChitiet")>
    <InlineData("rd", "frmRaidiem")>
    <InlineData("tsl", "frmTrutsl")>
    Public Sub CommandOpensItsForm(ByVal command As String, ByVal form As String)
        Dim out = RunHost(command)
        Assert.Contains("form: " & form, out)
        Assert.DoesNotContain("Error", out)
    End Sub

End Class
