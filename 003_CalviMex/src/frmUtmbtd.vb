' Holds the designer half of a partial Windows form, plus shared working state for calculation
' code. The constructor builds the controls before anything else touches them, and Dispose tears
' down the component container. The control fields are declared WithEvents, so methods with
' Handles clauses attach to their events automatically. Below the controls, form-level counters,
' scalars, arrays and matrices keep their values between method calls, so every routine in the
' class reads and writes the same state.
#Region "IMPORTS"
Imports System.Resources
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports sConst = CalviMex.ConstantsClass
Imports CalviMex.CoordinateSystem
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmUtmbtd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates and configures the controls assigned to the fields below; until
    ''' it runs those fields are Nothing, so any member that touches a control must run after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, where managed objects may still be
        ' released; on the finalizer path only the base cleanup runs.
        If Disposing Then
            ' The designer leaves components as Nothing when no component needed a container, so
            ' this check prevents a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its window handle and its own
        ' resources.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Unlike most controls here, this field is not WithEvents, so no Handles clause can bind to
    ''' it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents fields rewire their Handles-bound event methods automatically whenever a new
    ''' control is assigned to them.
    ''' </summary>
    Public WithEvents txttenluoi As System.Windows.Forms.TextBox
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Both file dialogs are declared without WithEvents; they are only shown and read, never
    ''' handled through events.
    ''' </summary>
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
    Public WithEvents mnunhaptutep As System.Windows.Forms.ToolStripMenuItem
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

#Region "Khai báo biến"
#Region "Đối số bình sai bình độ"
    ''' <summary>
    ''' These fields live for the life of the form, so values left by one computation stay visible
    ''' to the next until they are overwritten.
    ''' </summary>
    Dim DX, DY As Double
    Dim Xd, Yd, Xc, Yc As Double
    Dim s As Double
    Dim stb As Double
    Dim dxt, dyt, dxp, dyp As Double
    Dim alfaT, alfaP As Double
    Dim al, st, sp As Double
    Dim ma, mb, msa, msb As Double
    Dim Tenluoi As String
    Dim max1, max, max2 As Double
    Dim min, min1 As Double
    ''' <summary>
    ''' Short limits these counts and indices to 32767; a larger value overflows when it is
    ''' assigned.
    ''' </summary>
    Dim iMax, imin As Short
    Dim jj, ii, dem As Short
    ''' <summary>
    ''' The loop indices are shared fields rather than locals, so a method that calls another one
    ''' using the same index sees it changed on return.
    ''' </summary>
    Dim j, i, k, ig, it, ip, Id, ic, d1, c1, d2, c2, d3, c3, m As Short
    Dim nxd, de, mi As Short
    'số yếu tổ sai số, số đỉnh cần xác định
    Dim se As Double
    Dim npvi, ngoc, ncanh, ndohinh, nd, ngc As Short
    Dim sdm, sdg As Short
    Dim d As Short
    Dim fs, Fa As Double
    ' tổng dộ KTCB
    Dim diem() As Point
    Dim goc() As Angle
    Dim canh() As Distance
    Dim pvi() As Azimuth
    Dim dohinh() As Shape
    Dim Po As Double
    'xây dựng matran để lập hệ pt đỉnh
    Dim a(), R(), C(,), T(,) As Double
    ''' <summary>
    ''' Declared Integer rather than Short, so its elements are not held to the Short range used by
    ''' the counters above.
    ''' </summary>
    Dim ir() As Integer
    ''' <summary>
    ''' Three one-dimensional Double arrays, unsized until ReDim assigns their bounds.
    ''' </summary>
    Dim Major(), Minor(), MajorAngle() As Double
#End Region
#End Region
End Class
