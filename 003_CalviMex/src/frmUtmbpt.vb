' Defines the designer half of a Windows Forms window. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's component container. The fields hold
' the form's controls: five Grid tables, text boxes, a combo box, two buttons, a progress bar,
' open and save file dialogs and a menu strip. The fields below the region are form-level numeric
' scalars and arrays that every method of the class shares. Option Strict Off allows implicit
' narrowing conversions and late binding across the whole class.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmUtmbpt
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        ' The base Form constructor runs before InitializeComponent, so the controls are created
        ' on a fully initialized form.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so the managed component container
        ' is left alone on the finalizer path.
        If Disposing Then
            ' The Nothing check covers a form whose designer never created a container.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs on both paths, releasing the window handle and child controls
        ' whether or not Disposing is set.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Fields declared without WithEvents, such as this tooltip and the two file dialogs, cannot be
    ''' bound with Handles clauses and need AddHandler for their events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txttenluoi As System.Windows.Forms.TextBox
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents CboSSCanh As System.Windows.Forms.ComboBox
    Public WithEvents txtma As System.Windows.Forms.TextBox
    Public WithEvents txtmsb As System.Windows.Forms.TextBox
    Public WithEvents txtmsa As System.Windows.Forms.TextBox
    Public WithEvents txtmb As System.Windows.Forms.TextBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Line6 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents Line4 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Frame4 As System.Windows.Forms.GroupBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDocSLtutep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnughisolieuratep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnu0 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuthaotactep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BangNhapdiemgoc As Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BangNhapdiemmoi As Grid
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BangNhappvido As Grid
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BangNhapgocdo As Grid
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BangNhapcanhdo As Grid
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
    ''' <summary>
    ''' Class-level Dim fields are Private, and their values persist between calls, so a method
    ''' reading one sees whatever the last writer left.
    ''' </summary>
    Dim dx, dy As Double
    Dim Xd, Yd, Xc, Yc, s, stb, dxt, dyt, dxp, dyp, alfaT, alfaP, al, st, sp, ma, mb, msa, msb As Double
    Dim Tenluoi As String
    Dim max1, max, max2, min, min1 As Double
    ''' <summary>
    ''' Short is 16-bit, so these counters and indices hold -32768 to 32767, and a loop reaching
    ''' 32768 raises an OverflowException under VB's default overflow checking.
    ''' </summary>
    Dim iMax, imin, jj, ii, dem As Short
    Dim j, i, k, ig, it, ip, Id, ic, d1, c1, d2, c2, d3, c3, m As Short
    Dim nxd, de, mi As Short
    Dim se As Double
    ''' <summary>
    ''' Counts are also Short, so arrays sized from them cannot exceed 32767 elements through these
    ''' values.
    ''' </summary>
    Dim npvi, ngoc, ncanh, ndohinh, nd, ngc, sdm, sdg As Short
    Dim fs, Fa As Double
    ''' <summary>
    ''' These arrays start as Nothing and must be sized with ReDim before any element is read or
    ''' written, and a ReDim without Preserve discards earlier contents.
    ''' </summary>
    Dim diem() As Point
    Dim goc() As Angle
    Dim canh() As Distance
    Dim pvi() As Azimuth
    Dim dohinh() As Shape
    ''' <summary>
    ''' Po is Private, which gives it the same access as the Dim fields around it.
    ''' </summary>
    Private Po As Double

    Dim a() As Double
    Dim R() As Double
    ''' <summary>
    ''' ir uses 32-bit Integer, unlike the Short counters, so values stored here can exceed 32767.
    ''' </summary>
    Dim ir() As Integer
    Dim Major() As Double
    Dim Minor() As Double
    Dim MajorAngle() As Double

End Class
