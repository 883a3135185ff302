Imports Autodesk.AutoCAD.Runtime
''' <summary>
''' Plain holder for one survey point; the empty constructor leaves the name and code Nothing
''' and every number zero.
''' </summary>
Public Class ClsSurveyPoint
    Public Property PointName As String
    Public Property PointN As Double
    Public Property PointE As Double
    Public Property PointH As Double
    Public Property PointCode As String

    Public Sub New(ByVal PointName As String, ByVal PointN As Double, ByVal PointE As Double, ByVal PointH As Double, ByVal PointCode As String)
        Me.PointName = PointName
        Me.PointN = PointN
        Me.PointE = PointE
        Me.PointH = PointH
        Me.PointCode = PointCode
    End Sub
    Public Sub New()

    End Sub
End Class
