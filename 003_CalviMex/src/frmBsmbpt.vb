' A Windows Forms window that pairs designer-declared controls with private fields that live as
' long as the form. The controls are a five-page tab control, toolbar combo boxes, a split button
' with a recent-items menu, open and save dialogs and a progress bar. The constructor calls
' InitializeComponent right after the base constructor. Dispose frees the components container
' only when Disposing is true and the container is not Nothing, then always calls the base
' Dispose. The scalars, counters and Point, Angle, Distance, Shape and Azimuth arrays are state
' shared across the form's methods, so values persist between calls. Arrays declared without
' bounds stay Nothing until sized, while Tuyen holds 2001 elements.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txttenluoi As System.Windows.Forms.TextBox
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtmb As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtmsa As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtmsb As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CboSSCanh As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tbOpenFile As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents RecentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region 
    Private xi As Double, yi As Double
    Private xa As Double, ya As Double
    Private xb As Double, yb As Double
    Private Xc As Double, Yc As Double
    Private Xd As Double, Yd As Double
    Private s As Double, stb As Double, dx As Double, dy As Double
    Private al As Double, dxp As Double, dxt As Double
    Private dyt As Double, dyp As Double
    Private goctrai As Double, alfaP As Double
    Private alfaT As Double, gocphai As Double, st As Double, sp As Double
    Private msa As Double, ma As Double
    Private mb As Double, msb As Double
    Private i As Short, j As Short, k As Short, io As Short, ii As Short
    Private jj As Short, kk As Short, dem As Short, ig As Short, it As Short
    Private ip As Short, jt As Short, jg As Short, jp As Short
    Private id As Short, ic As Short, jd As Short, jc As Short
    Private d1 As Short, c1 As Short, d2 As Short, c2 As Short, d3 As Short, c3 As Short
    Private sdm As Short, nxd As Short, m As Short, n As Short, nd As Short
    Private sdg As Short, npvi As Short, ngoc As Short, ncanh As Short, ngc As Short
    Private xau As String, xau1 As String, xau2 As String, xau3 As String
    Private xau4 As String, Tenluoi As String, Tendiem As String
    Private mo As Double, Po As Double, min As Double, max1 As Double
    Private max As Double, max2 As Double, min1 As Double
    Private imax As Short, imin As Short, de As Short, de1 As Short, mi As Short, mi1 As Short
    Private se As Double, se1 As Double, deg As Double, rad As Double
    Private Hm As Double, Ho As Double, Ym As Double
    Private ds1() As Double, ds2() As Double, H() As Double
    Private fx As Double, fy As Double, fs As Double, Fa As Double, TongS As Double
    Private ndohinh As Short, ntuyen As Short
    Private Tuyen(2000) As Short
    Private diem() As Point
    Private goc() As Angle
    Private canh() As Distance
    Private dohinh() As Shape
    Private pvi() As Azimuth
    Private a() As Double, R() As Double
    Private ir() As Integer, ia() As Short
    Private X() As Double, V() As Double
    Private P() As Double
    Private Major() As Double
    Private Minor() As Double
    Private MajorAngle() As Double
    Const Rm As Double = 6370000

End Class
