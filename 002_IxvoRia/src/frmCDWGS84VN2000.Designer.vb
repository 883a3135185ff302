<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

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

    Private i As Integer
    Private j As Integer
    Private k As Integer
    Private nd As Integer
    Private de As Integer
    Private mi As Integer
    Private se As Double
    Private deg As Double
    Private minute As Double
    Private bb As Double
    Private aa As Double
    Private NN As Double
    Private Dx As Double
    Private Dy As Double
    Private Dz As Double
    Private Wx As Double
    Private Wy As Double
    Private Wz As Double
    Private Dm As Double
    Private diem() As Point

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
