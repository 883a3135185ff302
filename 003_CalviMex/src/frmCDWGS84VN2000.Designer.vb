Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCDWGS84VN2000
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
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents GrpCu As System.Windows.Forms.GroupBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboHecu As System.Windows.Forms.ComboBox
    Friend WithEvents Table1 As Grid
    Friend WithEvents lbKTcu As System.Windows.Forms.Label
    Friend WithEvents cboKTtruccu As System.Windows.Forms.ComboBox
    Friend WithEvents lbPhutcu As System.Windows.Forms.Label
    Friend WithEvents txtPhutcu As System.Windows.Forms.TextBox
    Friend WithEvents lbDocu As System.Windows.Forms.Label
    Friend WithEvents txtDocu As System.Windows.Forms.TextBox
    Friend WithEvents lbPhutmoi As System.Windows.Forms.Label
    Friend WithEvents cboKTtrucmoi As System.Windows.Forms.ComboBox
    Friend WithEvents txtPhutmoi As System.Windows.Forms.TextBox
    Friend WithEvents lbKTmoi As System.Windows.Forms.Label
    Friend WithEvents lbDomoi As System.Windows.Forms.Label
    Friend WithEvents cboHemoi As System.Windows.Forms.ComboBox
    Friend WithEvents txtDomoi As System.Windows.Forms.TextBox
    Friend WithEvents optTSBTNMT As System.Windows.Forms.RadioButton
    Friend WithEvents optQD05 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboFomatAngle As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cboFomatCoor As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents mnuOpenFile As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents RecentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region 
    Dim i, j, k As Short
    Dim nd, de, mi As Short
    Dim se, deg, minute As Double
    Dim bb, aa, NN As Double
    Dim Dx, Dy, Dz, Wx, Wy, Wz, Dm As Double
    Dim diem() As Point
End Class
