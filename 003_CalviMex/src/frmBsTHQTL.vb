' Holds the designer-side half of a form. The constructor builds the controls, and Dispose
' releases them. The fields hold a tabbed layout, file dialogs, a progress bar, option buttons,
' three Grid tables, a list box, a toolbar and line shapes. Below them sit class-level working
' variables and arrays, which keep their values for the life of each form instance. Option Strict
' Off allows implicit narrowing conversions and late binding throughout this file.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility
Imports GMap.NET
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmBsTHQTL
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because every control field
    ''' stays Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Disposing is True only when called through Dispose(), so only then are managed components
    ''' released. The base call always runs so the form's own resources go too.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' components can be Nothing when no designer component needed a container, so it is
            ' checked before use.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These fields lack WithEvents, so no Handles clause can attach handlers to them.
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
    ''' PowerPacks shapes are drawn only inside a ShapeContainer.
    ''' </summary>
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
#End Region

#Region "Variables"

#End Region

#Region "Declarations"
    ''' <summary>
    ''' These fields are shared by every method of the form instance rather than being local, so
    ''' values left by one call are seen by the next.
    ''' </summary>
    Dim j As Integer
    Dim i, k As Integer
    ''' <summary>
    ''' In VB every name in this list is a Short, so values beyond 32767 raise an OverflowException
    ''' under default checked arithmetic.
    ''' </summary>
    Dim m, n, nxd, nd, ng, ndo, i1, T, i2 As Short
    Dim s, TongSN, mo As Double
    Dim maxhij, maxH As Double
    Dim imaxhij, imaxH As Short
    Dim Tenluoi As String
    Dim ii, jj As Short
    ''' <summary>
    ''' A Boolean field starts as False until assigned.
    ''' </summary>
    Dim Coloi As Boolean
    ''' <summary>
    ''' These arrays are declared without bounds and stay Nothing until a ReDim sizes them, so
    ''' indexing them first throws.
    ''' </summary>
    Dim diem() As Point
    Dim trido() As TridoChenhCao
    ''' <summary>
    ''' Each of the five names here is a Double array, since the trailing As applies to all of them.
    ''' </summary>
    Dim a(), R(), P(), V(), X() As Double
    Dim ir() As Integer
#End Region

End Class
