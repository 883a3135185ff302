' Declares the controls and the shared working state of a Windows Forms dialog. The controls are
' created and laid out by InitializeComponent in the designer part of this partial class, and the
' WithEvents fields let handlers elsewhere in the class attach to their events with Handles
' clauses. The class-level variables below are shared by every method of the form instead of being
' passed as arguments, so whatever one routine leaves in an array or counter is what the next
' routine reads. Option Strict Off allows implicit narrowing conversions between the Short
' counters and the Double values.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports GMap.NET
Imports GMap.NET.WindowsForms


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCDNgang
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because until it does
    ''' every one of those fields is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, not during finalization, and managed
        ' components may be released only in that case; components stays Nothing when the designer
        ' created no component that needs it.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not Disposing is True, so the form's own window resources
        ' are released on both paths.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can attach to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txttenluoi As System.Windows.Forms.TextBox
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' The two file dialogs are also plain fields, not WithEvents, so none of their events can be
    ''' handled through Handles clauses.
    ''' </summary>
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents txtmQ As System.Windows.Forms.TextBox
    Public WithEvents txtma As System.Windows.Forms.TextBox
    Public WithEvents CboSSCanh As System.Windows.Forms.ComboBox
    Public WithEvents txtmsb As System.Windows.Forms.TextBox
    Public WithEvents txtmsa As System.Windows.Forms.TextBox
    Public WithEvents txtmb As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents fraNhapsaisodo As System.Windows.Forms.GroupBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnunhaptutep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnughisolieuratep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuXuatToado As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txtS As System.Windows.Forms.TextBox
    Public WithEvents txtse As System.Windows.Forms.TextBox
    Public WithEvents txtXY As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The tab control hosts five pages, _SSTab1_TabPage0 through _SSTab1_TabPage4, and each page
    ''' holds one Grid field declared after it.
    ''' </summary>
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents BangNhapdiemgoc As Grid
    Public WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents BangNhappvigoc As Grid
    Public WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents BangNhapgocdo As Grid
    Public WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents BangNhapdocao As Grid
    Public WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents GroupEllip As System.Windows.Forms.GroupBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtHo As System.Windows.Forms.TextBox
    Public WithEvents OptTungdiem As System.Windows.Forms.RadioButton
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents OptTrungbinh As System.Windows.Forms.RadioButton
    Public WithEvents txtHm As System.Windows.Forms.TextBox
    Public WithEvents CmdNhapdocao As System.Windows.Forms.Button
    Public WithEvents GroupGauss As System.Windows.Forms.GroupBox
    Public WithEvents CboPhepchieu As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents BangNhapcanhdo As Grid
    Public WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents CboCapluoi As System.Windows.Forms.ComboBox
    Public WithEvents lstTendiem As System.Windows.Forms.ListBox
    Public WithEvents cmdKiemtra As System.Windows.Forms.Button
    Public WithEvents Bang3 As Grid
    Public WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region

	''' <summary>
	''' In VB.NET a single As clause at the end of a Dim list types every name in the list, so all
	''' of these are Double and start at 0.
	''' </summary>
	Dim xi, yi, xa, ya, xb, yb, Xc, Yc, Xd, Yd, x0, s, stb, y0, DY, DX, al, dxp, dxt, dyt, dyp, goctrai, alfaP, alfaT, gocphai, st, sp, mQ, msa, ma, mb, msb As Double
	''' <summary>
	''' Short is a 16-bit integer with a range of -32768 to 32767, so a counter or index pushed past
	''' 32767 raises an OverflowException while integer overflow checks are on.
	''' </summary>
	Dim i, j, k, ii, jj, kk, kt, dem, d, ig, it, ip, jg, jt, jp, jd, Id, ic, jc, d1, c1, d2, c2, d3, c3, n, m, nxd, sdm, nd, sdg, npvi, ngoc, ncanh, ngc As Short
	''' <summary>
	''' String fields start as Nothing, not as a zero-length string, until a value is assigned.
	''' </summary>
	Dim Tenluoi, Tendiem, Xau, xau1, xau2, xau3, xau4 As String
	Dim mo, Po, min, max1, max, max2, min1 As Double
	Dim iMax, imin, de, de1, mi, mi1 As Short
	Dim se, se1, rad, deg, Hm, Ho, Ym As Double
	''' <summary>
	''' Arrays declared without bounds are Nothing until a ReDim sizes them, so indexing one before
	''' that throws a NullReferenceException.
	''' </summary>
	Dim ds1(), ds2(), H() As Double
	Dim fx, fy, fs, Fa, TongS As Double
	''' <summary>
	''' Tuyen(2000) is allocated at once with 2001 Short elements, indices 0 through 2000, all zero;
	''' an index above 2000 throws IndexOutOfRangeException.
	''' </summary>
	Dim ndohinh, ntuyen, Tuyen(2000) As Short
	''' <summary>
	''' Like the other unbounded arrays, these arrays of structured types hold nothing until a ReDim
	''' gives them a size.
	''' </summary>
	Dim diem() As Point
	Dim goc() As Angle
	Dim canh() As Distance
	Dim dohinh() As Shape
	Dim pvi() As Azimuth
	Dim a() As Double
	Dim R() As Double
	Dim ir() As Integer
	Dim X() As Double
	Dim V() As Double
	Dim P() As Double
	''' <summary>
	''' T and C are two-dimensional, so a ReDim must give both bounds, and ReDim Preserve can change
	''' only the last one.
	''' </summary>
	Dim T(,) As Double
	Dim C(,) As Double
	Dim Major() As Double
	Dim Minor() As Double
	Dim MajorAngle() As Double


    ''' <summary>
    ''' As a Const the value is fixed at compile time and cannot be reassigned by any method of the
    ''' form.
    ''' </summary>
    Const Rm As Double = 6370000 'ban kinh trai dat

End Class
