' Declares the state of a Windows Forms window that pairs a GMap.NET map control with a grid,
' toolstrip combo boxes, a status strip and file menu items. It also holds the fields used to draw
' polylines on the map. Dispose releases the designer component container before handing off to
' the base form. The polyline fields track a chain in progress through a start point, a segment
' counter, the current polyline and a list of polylines.
Imports System.ComponentModel
Imports GMap.NET
Imports GMap.NET.Internals
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.ToolTips
Imports GMap.NET.WindowsForms.Markers
Imports System.Diagnostics
Imports System.Windows.Forms
Imports VECAD_OCXLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class frmGoogleMaps
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is still disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose, when disposing is True. The
            ' Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call comes last, so the form's own resources are released after its child
            ' components.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Table1 As Grid
    Friend WithEvents lbMuichieu As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tcboMuichieu As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tcboHetoado As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tcboTinh As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lbKTTruc As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtDoPhut As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GMapControl1 As GMap.NET.WindowsForms.GMapControl
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbCbGMapsType As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents stLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbDraw_Polygon As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn

    Private _locations As MyBindingList
#Region "Vẽ Polyline"
    Private markerOverlay As GMapOverlay
    Const MARKERS As String = "markers"

    Private isPolyline As Boolean
    Dim diem() As frmCDWGS84VN2000.Point, nd As Integer
    Dim madiem, madiemj As String
    Dim ima As Integer'dem so ddiem

    'Biến vẽ polyline
    Private _npoint As Integer
    ''' <summary>
    ''' NaN, NaN while no chain is in progress (0,0 would be a real coordinate).
    ''' </summary>
    Private startPoint As New PointLatLng(Double.NaN, Double.NaN)
    Private _segment As Integer
    Private _polyline As Polyline
    ''' <summary>
    ''' The list is created with the form, so it is empty rather than Nothing before any polyline is
    ''' added.
    ''' </summary>
    Private _lstPolyline As New List(Of Polyline)
    Private _tmpText As String
#End Region

    ''' <summary>
    ''' Listeners attach through AddHandler or a Handles clause, and
    ''' DataGridView1ButtonClickEventHandler fixes the signature they must match.
    ''' </summary>
    Public Event DataGridView1ButtonClick As DataGridView1ButtonClickEventHandler

    Private _sequence As Integer

End Class
