' Declares a Windows Forms window with its controls and its working state. The constructor builds
' the controls through InitializeComponent, and Dispose releases them. The class-level fields hold
' scalar values, counters, text and arrays that every member of this partial class can share
' between calls. With Option Strict Off, implicit narrowing conversions between these Double,
' Short and String fields compile without explicit casts.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMakeGPS
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' The control fields below have no initializer, so each stays Nothing until
	''' InitializeComponent assigns it.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' The component container is disposed only on an explicit Dispose, not from the finalizer,
		' while the base call runs in both cases.
		If Disposing Then
			' The container can be Nothing when the form holds no component that needed one.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' The dialogs and ToolTip1 lack WithEvents, so no Handles clause can bind to their events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' WithEvents lets handler methods attach to this Grid's events through Handles clauses.
    ''' </summary>
    Friend WithEvents BangNhapcanhdo As Grid
    Friend WithEvents txtms As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtRMS As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtRATIO As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtmx As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtmy As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtmh As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboKTtruc As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents txtDo As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents txtPhut As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel10 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel11 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The name suggests a text box, but the declared type is a ToolStripSeparator.
    ''' </summary>
    Friend WithEvents ToolStripTextBox4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CboMuichieu As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BangNhapxyh As Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Column4 is the only checkbox column among the grid columns declared here.
    ''' </summary>
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Testxyh As System.Windows.Forms.ToolStripComboBox
#End Region

	''' <summary>
	''' These fields live as long as the form, so values carry over between event handlers unless
	''' code resets them.
	''' </summary>
	Dim xi, yi, s, stb As Double
	Dim dx, dy, al As Double
    Dim ms, mx2D, my2D, mh, RMS, RATIO As Double
    ''' <summary>
    ''' Short caps every count and index kept here at 32767.
    ''' </summary>
    Dim i, j, k, ii, jj, kk, dem, id, ic As Short
    Dim nBaselines, ncanh, ncanhdo, ntgiac, ndiem As Short
    Dim xau, xau1, xau2, xau3, xau4, Zone, Tendiem As String
    ''' <summary>
    ''' Each As applies back to the preceding names: mo through min1 are Double, imax through mi1
    ''' are Short, and se through rad are Double.
    ''' </summary>
    Dim mo, Po, min, max1, max, max2, min1 As Double, imax, imin, de, de1, mi, mi1 As Short, se, se1, deg, rad As Double


	''' <summary>
	''' Arrays declared without bounds stay Nothing until a ReDim sizes them.
	''' </summary>
	Dim diem() As Point 'mang chua toa do dinh
	Dim canh() As Edge 'mang chua doan noi 2 dinh (de lap bao)
	Dim Baseline() As Edge 'mang chua doan noi 2 dinh (de lap bao)
	Dim tgiac() As Triangle 'mang chua tam giac

End Class
