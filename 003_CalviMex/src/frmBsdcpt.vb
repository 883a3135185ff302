' Declares the controls and working state of a Windows Forms form. The constructor builds the
' controls through InitializeComponent. Dispose releases the component container and then the base
' form. Below the designer region sit fields that every method of the class shares, so their
' values persist between calls and between events.
Imports System.Runtime.InteropServices
Imports CalviMex.CMRmedia
Imports CalviMex.CTrianggle
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms.Markers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Reference fields start as Nothing, so code that touches the controls has to run after
	''' InitializeComponent returns.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Owned components are released only when Disposing is True, meaning Dispose was called in
		' code rather than from finalization. components can be Nothing when no component needed a
		' container, which is why it is checked first.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs in both cases, so the form's own resources are released whether or
		' not Disposing is set.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 is declared without WithEvents, so no Handles clause can bind to its events; every
	''' other control here except the two dialogs can have handlers.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents txttenluoi As System.Windows.Forms.TextBox
    Public WithEvents cboDCX As System.Windows.Forms.ComboBox
    Public WithEvents optBStheotram As System.Windows.Forms.RadioButton
    Public WithEvents optBStheotuyen As System.Windows.Forms.RadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Bang1 As Grid
    Friend WithEvents Bang2 As Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Bang3 As Grid
    Friend WithEvents lstTendiem As System.Windows.Forms.ListBox
    Friend WithEvents optEn As System.Windows.Forms.RadioButton
    Friend WithEvents optVi As System.Windows.Forms.RadioButton
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbNewFile As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ToolStripSplitButton has a click action of its own and a drop-down, which holds
    ''' RecentToolStripMenuItem.
    ''' </summary>
    Friend WithEvents tbOpenFile As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents RecentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' PowerPacks line shapes are drawn only inside a ShapeContainer, so LineShape1 to LineShape3
    ''' depend on ShapeContainer2 hosting them.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
#End Region

    ''' <summary>
    ''' WithEvents lets methods of this form handle the events of the recent-files menu with Handles
    ''' clauses.
    ''' </summary>
    Private WithEvents mruList As CalviMex.CMRmedia.MRUMenu

    ''' <summary>
    ''' Class-level Dim fields are private to the form but shared by all of its methods. A method
    ''' that loops on i and calls another method that also uses i will see its counter changed.
    ''' </summary>
    Dim j As Integer, i As Integer
    Dim k As Integer

    ''' <summary>
    ''' Short holds -32768 to 32767. With overflow checking on, assigning a larger count raises an
    ''' OverflowException.
    ''' </summary>
    Dim m As Short
    Dim n As Short
    Dim nxd, nd, ng, ndo As Short
    Dim i1, T As Short
    Dim i2 As Short
    Dim s As Double, TongSN As Double, mo As Double
    Dim maxhij As Double, maxH As Double
    Dim imaxhij As Short, imaxH As Short
    Dim Tenluoi As String
    Dim ii As Short, jj As Short
    Dim Coloi As Boolean
    ''' <summary>
    ''' These arrays are declared without bounds and stay Nothing until a ReDim sizes them. Indexing
    ''' one before that throws a NullReferenceException.
    ''' </summary>
    Dim diem() As Point
    Dim trido() As TridoChenhCao
    Dim a() As Double, R() As Double, P() As Double, V() As Double, X() As Double
    Dim ir() As Integer
End Class
