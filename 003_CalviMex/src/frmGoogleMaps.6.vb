Partial Public Class frmGoogleMaps
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends the chain in progress: the next left click starts chain PL{_sequence + 1} from a new first point.
    ''' </summary>
    Private Sub StopPolygon()
        startPoint = New GMap.NET.PointLatLng(Double.NaN, Double.NaN)
        _sequence += 1
        _segment = 0
    End Sub

    ''' <summary>
    ''' A point of the table: name, plane coordinates and geographic B, L, H.
    ''' </summary>
    Private Structure Point
        Public Ten As String
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public B As Double
        Public L As Double
        Public H As Double
    End Structure
End Class
