Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.EditorInput
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' MyBase.New must run first so the Form exists before InitializeComponent adds child controls
    ''' and sets their properties.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; on the finalizer path managed
        ' objects may already be gone, so only the base cleanup runs.
        If Disposing Then
            ' components stays Nothing when no designer component needs a container, and this
            ' check avoids a NullReferenceException in that case.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call comes last on both paths, so the form's handle and child controls are
        ' released after the container.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These designer fields are Public, so code outside the form can reach the tooltip, the file
    ''' dialogs and the menu directly.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents mnuTroGiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new object to one of
    ''' these fields moves any Handles-bound handlers to the new object.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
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
    ''' <summary>
    ''' Grid1 and Grid2 are CalviMex.Grid instances rather than plain DataGridViews, so their
    ''' behaviour comes from that type.
    ''' </summary>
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
    ''' <summary>
    ''' Being Friend, these controls can be read or set by any code in the same assembly, as well as
    ''' by this form.
    ''' </summary>
    Friend WithEvents chkNoiTramMay As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNamePoint As System.Windows.Forms.TextBox
    Friend WithEvents rdPointStype3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdPointStype2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdPointStype1 As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents rdPointAttribute As System.Windows.Forms.RadioButton
    Friend WithEvents rdPointSingle As System.Windows.Forms.RadioButton

#End Region

    ''' <summary>
    ''' These counters start at zero, and because they are fields rather than locals they keep
    ''' whatever value the last routine left.
    ''' </summary>
    Dim ndiem As Integer, ntram As Integer
    Dim ngoc As Integer, ndo As Integer
    ''' <summary>
    ''' String fields start as Nothing, not an empty string, until a routine assigns them.
    ''' </summary>
    Dim Xau As String, Tendiem As String, Madiem As String, Tentram As String, TenDH As String
    Dim Kcach As Double, Gbang As Double, Gquy0 As Double
    Dim Gdung As Double, Ctieu As Double, Cmay As Double, VD As Double
    ''' <summary>
    ''' The loop indices are shared by every method of the form, so any routine that uses one sees
    ''' the value another routine left in it.
    ''' </summary>
    Dim i As Integer, j As Integer, k As Integer, hf As Integer
    Dim ii As Integer, jj As Integer, kk As Integer, ij As Integer
    ''' <summary>
    ''' The Double fields start at 0.0 and hold intermediate results between the form's routines.
    ''' </summary>
    Dim X As Double, Y As Double, DY As Double, DX As Double, DH As Double, al As Double
    Dim row As Integer
    ''' <summary>
    ''' Both arrays are Nothing until a ReDim gives them a size, so indexing either one before that
    ''' throws a NullReferenceException.
    ''' </summary>
    Dim diem() As Point, diemtram() As Point

End Class
