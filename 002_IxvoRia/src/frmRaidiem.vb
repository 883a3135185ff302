' Declares the form's designer-managed controls and a handful of private fields, and supplies the
' constructor and disposal logic. The constructor builds the controls, and Dispose releases the
' component container before handing off to the base form. Option Strict Off permits late binding
' and implicit narrowing conversions anywhere in this partial class.
Option Strict Off


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRaidiem
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Every control field below stays Nothing until InitializeComponent runs, so that call must
    ''' stay here before any other code touches the controls.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True for an explicit Dispose call, so managed resources such as the
        ' component container may be released. It is False during finalization, where only the
        ' base cleanup runs.
        If Disposing Then
            ' The container can be Nothing when no component required one, so it is checked before
            ' being disposed.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the flag, so the base form always releases its own window resources.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These two are declared without WithEvents, so Handles clauses cannot attach handlers to
    ''' them. Events would need AddHandler instead.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields moves every Handles-bound
    ''' handler onto the new object.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboDocao As System.Windows.Forms.ComboBox
    Friend WithEvents cboMadiem As System.Windows.Forms.ComboBox
    Friend WithEvents cboTendiem As System.Windows.Forms.ComboBox
    Friend WithEvents ChkDocao As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMadiem As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTendiem As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChkDiem As System.Windows.Forms.CheckBox
    Friend WithEvents Grid As CalviMex.Grid
    Friend WithEvents mnuTopconXYZCoord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTopconXYZMeanGTS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSokkiaXYZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCoordStandard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTopconXYZMeanSSS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbHformat As System.Windows.Forms.ComboBox
    Friend WithEvents mnuLeicaIDX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdPointStyle3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdPointStyle2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdPointStyle1 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents rdPointAttribute As System.Windows.Forms.RadioButton
    Friend WithEvents rdPointSingle As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNamePoint As System.Windows.Forms.TextBox
#End Region

#Region "Vars and consts"
    ''' <summary>
    ''' At class level, Dim declares a private field. Both integers start at zero.
    ''' </summary>
    Dim hf As Integer
    Dim ndiem As Integer
    ''' <summary>
    ''' These strings are Nothing until assigned, so callers that concatenate or compare them must
    ''' allow for that.
    ''' </summary>
    Private TextTen As String
    Private TextX As String
    Private TextY As String
    Private TextZ As String
    Private TextMa As String
    ''' <summary>
    ''' The array is Nothing until it is ReDim'ed, so indexing it before then throws.
    ''' </summary>
    Private id() As Index

#End Region
End Class
