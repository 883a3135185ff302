Option Strict Off
Option Explicit On
''' <summary>
''' A named point on frmGoogleMaps' map (a marker or a polyline vertex), in degrees.
''' </summary>
Public Class GeoLocation
    Public Property Name As String
    Public Property Lat As Double
    Public Property Lng As Double

    Public Sub New(ByVal name As String, ByVal lat As Double, ByVal lng As Double)
        Me.Name = name
        Me.Lat = lat
        Me.Lng = lng
    End Sub
End Class

''' <summary>
''' frmGoogleMaps' locations. ItemRemoved gives the location a removal took out; FindLocationByLatLng finds a
''' location by its exact position (Nothing when none is there).
''' </summary>
Public Class MyBindingList
    Inherits System.ComponentModel.BindingList(Of GeoLocation)

    Public Event ItemRemoved(ByVal sender As MyBindingList, ByVal argument As GeoLocation)

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        Dim item As GeoLocation = Me(index)
        MyBase.RemoveItem(index)
        RaiseEvent ItemRemoved(Me, item)
    End Sub

    Public Function FindLocationByLatLng(ByVal latlng As GMap.NET.PointLatLng) As GeoLocation
        For Each item As GeoLocation In Me
            If item.Lat.Equals(latlng.Lat) And item.Lng.Equals(latlng.Lng) Then Return item
        Next
        Return Nothing
    End Function
End Class

''' <summary>
''' A chain drawn on frmGoogleMaps: one two-point GMapPolygon per segment.
''' </summary>
Public Class Polyline
    Public Name As String
    Public Polygons As New List(Of GMap.NET.WindowsForms.GMapPolygon)

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub
End Class

Public Delegate Sub DataGridView1ButtonClickEventHandler(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
