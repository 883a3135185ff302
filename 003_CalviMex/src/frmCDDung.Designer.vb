<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCDDung
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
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
    Public WithEvents txttenluoi As System.Windows.Forms.TextBox
    Public WithEvents cboDCX As System.Windows.Forms.ComboBox
    Public WithEvents txtmt As System.Windows.Forms.TextBox
    Public WithEvents optBStheotram As System.Windows.Forms.RadioButton
    Public WithEvents optBStheotuyen As System.Windows.Forms.RadioButton
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnudocsolieututep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnughisolieuratep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents t2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuthaotac As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHuongdan As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTrogiup As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Bang1 As Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Bang2 As Grid
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lstTendiem As System.Windows.Forms.ListBox
    Friend WithEvents Bang3 As Grid
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn

    Dim j As Short
    Dim i As Short
    Dim k As Short
    Dim m As Short
    Dim n As Short
    Dim ii As Short
    Dim jj As Short
    Dim nxd As Short
    Dim nd As Short
    Dim ng As Short
    Dim ndo As Short
    Dim dem As Short
    Dim i1 As Short
    Dim i2 As Short
    Dim kt As Short

    Dim mo As Double
    Dim s As Double
    Dim TongSN As Double
    Dim mt As Double
    Dim maxhij As Double
    Dim maxH As Double

    Dim imaxhij As Short
    Dim imaxH As Short
    Dim Tenluoi As String
    Dim Coloi As Boolean 'Neu coloi=true: la luoi do rieng. Con neu coloi=false: la luoi dia chinh

    Dim diem() As Point
    Dim trido() As TridoChenhCao
    Dim a() As Double
    Dim R() As Double
    Dim P() As Double
    Dim V() As Double
    Dim X() As Double
    Dim C() As Short
    Dim ir() As Integer
End Class
