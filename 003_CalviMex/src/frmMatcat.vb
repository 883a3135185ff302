' Declares the designer side of a Windows Forms window: a constructor that builds its controls, a
' Dispose override that releases them, and fields for the grids, combo boxes, zoom track bar,
' toolbar and file dialogs. Below the designer region sit form-level fields, several of them
' arrays left unallocated, which all methods of the form share. Option Strict Off allows late
' binding and implicit narrowing conversions here.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.FileIO
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMatcat
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent must run before any control field is used, since each stays Nothing
	''' until it is created there.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call, so managed components are released
		' only then and never during finalization.
		If Disposing Then
			' The designer leaves components as Nothing when the form has no non-visual
			' components, hence the check.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths so the form's own window resources are always freed.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses.
    ''' </summary>
    Public WithEvents imlToolbarIcons As System.Windows.Forms.ImageList
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataMaPhai As Grid
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataMaTrai As Grid
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TrkZoom As System.Windows.Forms.TrackBar
    Friend WithEvents cboLopDuong As System.Windows.Forms.ComboBox
    Friend WithEvents cboLopNha As System.Windows.Forms.ComboBox
    Friend WithEvents cboLopTuong As System.Windows.Forms.ComboBox
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbNewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbOpenFile As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSaveFile As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tbSaveAsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboLayerEnt As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
#End Region


#Disable Warning IDE1006 ' Naming Styles
  Private Const tpMax As Short = 50
#Enable Warning IDE1006 ' Naming Styles
  Dim jj As Integer
  Dim row1 As Integer
  Dim row2 As Integer
  Dim col1 As Integer
  Dim col2 As Integer 'bien cua grid
  Dim ArrayString(,) As String
  Dim Maxxau As Integer
  ''' <summary>
  ''' In VB.NET a single As clause types every name in the list, so both i and j are Integer; the
  ''' same holds for hEnt, hLayer, Congdon, Kcachle, nt and np.
  ''' </summary>
  Dim i, j As Integer
  Dim nVer As Integer
  ''' <summary>
  ''' Declared without bounds, this array and the others below are Nothing until a ReDim allocates
  ''' them.
  ''' </summary>
  Dim Coc() As Stake
  Dim nCoc As Short
  Dim LenCocMax As Short
  Dim hEnt, hLayer As Integer
  Dim CaodoTDmax As Double
  Dim CaodoTDmin As Double
  Dim KcachleTDmin As Double
  Dim KcachleTDmax As Double
  Dim CongdonTDmax As Double
  Dim Congdon, Kcachle As Double
  Dim CaodoTNmax As Double
  Dim CaodoTNmin As Double
  Dim KcachleTNmin As Double
  Dim KcachleTNmax As Double
  Dim CongdonTNmax As Double
  Dim hf As Integer
  Dim Stn() As Double
  Dim Mota() As String
  Dim Pl() As Pline
  Dim lstLine3D() As Line_3D
  Dim nt, np As Short 'so tuyen trai, tuyen phai
  Dim Sco As Double
  Dim diemcoc() As mdTopo.hEntText

End Class
