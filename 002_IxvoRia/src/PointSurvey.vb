Imports ProtoBuf
''' <summary>
''' One survey point of the DLDH palette, as read from a .ntd line (POLE name north east height code)
''' or typed in PromptWindow. Lists of it are stored in the drawing with protobuf-net.
''' </summary>
<ProtoContract()>
Public Class PointSurvey
    <ProtoMember(1)> Public Property PoitName As String
    <ProtoMember(2)> Public Property PointN As String
    <ProtoMember(3)> Public Property PointE As String
    <ProtoMember(4)> Public Property PointH As String
    <ProtoMember(5)> Public Property PointCode As String

    Public Sub New()

    End Sub
    Public Sub New(ByVal PoitName As String, ByVal PointN As String, ByVal PointE As String, ByVal PointH As String, ByVal PointCode As String)
        Me.PoitName = PoitName
        Me.PointN = PointN
        Me.PointE = PointE
        Me.PointH = PointH
        Me.PointCode = PointCode
    End Sub
End Class
