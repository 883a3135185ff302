' Part of a form that declares private structures for edge, point and triangle records, each
' holding string identifiers plus Double fields, and closes the form when its button is clicked.
Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

#Region "Khai bao bien"

#Region "Structure"

    ''' <summary>
    ''' Structure is a value type, so assigning an Edge copies all nineteen of its Double fields
    ''' rather than sharing them.
    ''' </summary>
    Private Structure Edge
        Dim dd, dc As String
        Dim DX, DY, DZ As Double
        Dim DXbs, DYbs, DZbs As Double
        Dim Az, mAz, dAz As Double
        Dim Di, mDi, dDi As Double
        Dim Ht, mHt, dHt As Double
        Dim mDX, mDY, mDZ As Double
        Dim S, mS As Double
        Dim ma, mh As Double
        Dim RMS, RATIO As Double
    End Structure

    Private Structure Point
        Dim Ten As String
        Dim X3D, Y3D, Z3D As Double
        Dim X2D, Y2D, H2D As Double
        ''' <summary>
        ''' B and L are Strings, unlike the Double coordinate fields around them.
        ''' </summary>
        Dim B, L As String
        Dim h As Double
        Dim mx2D, my2D, mh, mp2D As Double
    End Structure

    Private Structure Triangle
        Dim D1, D2, D3 As String
        Dim dX, dY, dZ, fS As Double
        Dim SumS3D As Double
    End Structure
#End Region

#End Region

#Region "Xu ly"

    Private Sub btEndTBC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEndTBC.Click
        ' Close raises FormClosing, which a handler can cancel to keep the form open.
        Me.Close()
    End Sub

#End Region


End Class
