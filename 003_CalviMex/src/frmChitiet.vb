' Declares the designer half of a Windows Forms form: the constructor builds the controls, Dispose
' releases the component container, and the WithEvents fields expose menus, grids, buttons, check
' boxes and file dialogs to Handles clauses. Below the designer region sit private form-level
' fields (counts, name strings, doubles and two Point arrays) that all methods of the class share,
' so their values persist between calls instead of resetting per method. Option Strict Off permits
' late binding and implicit narrowing conversions without explicit casts.
Option Strict Off
Option Explicit On
Imports System.Math
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmChitiet
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' MyBase.New runs first so the Form base is set up before InitializeComponent creates the
	''' controls; touching any control field before that call finds Nothing.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose, when Disposing is True;
		' during finalization other managed objects may already be gone, so they are left alone.
		If Disposing Then
			' The container may never have been assigned, so the Nothing check avoids a
			' NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Form.Dispose runs on both paths, whatever Disposing is, so the base form's own
		' cleanup is not skipped.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' The tooltip and both dialogs are not WithEvents, so no Handles clause can bind to them;
	''' their events would need AddHandler.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents mnuTroGiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Menu items declared WithEvents raise Click to any method with a matching Handles clause, and
    ''' assigning a new object to the field moves that binding to it.
    ''' </summary>
    Friend WithEvents mnuSouthTOP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChkDiem As System.Windows.Forms.CheckBox
    Friend WithEvents mnuCoordStandard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTopconXYZCoord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTopconXYZMean As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSokkiaXYZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grid1 As CalviMex.Grid
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Grid2 As CalviMex.Grid
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents btOpen As System.Windows.Forms.Button
    Friend WithEvents btConvert As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkNoiTramMay As System.Windows.Forms.CheckBox
#End Region

	''' <summary>
	''' Being class fields rather than locals, these counters start at zero when the form is
	''' constructed and keep their values between method calls.
	''' </summary>
	Private ndiem As Integer 'So diem
	Private ntram As Integer 'So tram
	Private ngoc As Integer 'Do goc
	Private ndo As Integer
    ''' <summary>
    ''' These strings start as Nothing until assigned.
    ''' </summary>
    Private Xau As String
    Private Tendiem As String
    Private Madiem As String
    Private Tentram As String
    Private TenDH As String
    Private Kcach As Double
	Private Gbang As Double
	Private Gquy0 As Double
	Private Gdung As Double
	Private Ctieu As Double
	Private Cmay As Double
	Private VD As Double
	Private i As Integer
	Private j As Integer
	Private k As Integer
	Private hf As Integer
	Private ii As Integer
	Private jj As Integer
	Private kk As Integer
	Private ij As Integer
	Private X As Double
	Private Y As Double
	Private DY As Double
	Private DX As Double
	Private DH As Double
	Private al As Double
	Private row As Integer
    ''' <summary>
    ''' Both arrays are declared without bounds, so they stay Nothing until ReDim or an assignment
    ''' sizes them; indexing before that throws a NullReferenceException.
    ''' </summary>
    Private diem() As Point, diemtram() As Point

End Class
