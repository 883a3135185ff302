<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmBsmb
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BangNhapdiemgoc As Grid
    Friend WithEvents BangNhappvigoc As Grid
    Friend WithEvents BangNhapgocdo As Grid
    Friend WithEvents BangNhapcanhdo As Grid
    Friend WithEvents GrpHCC As System.Windows.Forms.GroupBox
    Friend WithEvents OptTungdiem As System.Windows.Forms.RadioButton
    Friend WithEvents OptTrungbinh As System.Windows.Forms.RadioButton
    Friend WithEvents GroupGauss As System.Windows.Forms.GroupBox
    Friend WithEvents lstTendiem As System.Windows.Forms.ListBox
    Friend WithEvents Bang3 As Grid
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents optEn As System.Windows.Forms.RadioButton
    Friend WithEvents optVi As System.Windows.Forms.RadioButton
    Friend WithEvents BangNhapdocao As Grid
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbNewFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbSaveFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtma As System.Windows.Forms.ToolStripComboBox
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
    Private xi As Double
    Private yi As Double
    Private xa As Double
    Private ya As Double
    Private xb As Double
    Private yb As Double
    Private Xc As Double
    Private Yc As Double
    Private Xd As Double
    Private Yd As Double
    Private s As Double
    Private stb As Double
    Private dx As Double
    Private dy As Double
    Private al As Double
    Private dxp As Double
    Private dxt As Double
    Private dyt As Double
    Private dyp As Double
    Private goctrai As Double
    Private alfaP As Double
    Private alfaT As Double
    Private gocphai As Double
    Private st As Double
    Private sp As Double
    Private msa As Double
    Private ma As Double
    Private mb As Double
    Private msb As Double
    Private i As Short
    Private j As Short
    Private k As Short
    Private io As Short
    Private ii As Short
    Private jj As Short
    Private kk As Short
    Private dem As Short
    Private ig As Short
    Private it As Short
    Private ip As Short
    Private jt As Short
    Private jg As Short
    Private jp As Short
    Private id As Short
    Private ic As Short
    Private jd As Short
    Private jc As Short
    Private d1 As Short
    Private c1 As Short
    Private d2 As Short
    Private c2 As Short
    Private d3 As Short
    Private c3 As Short
    Private sdm As Short
    Private nxd As Short
    Private m As Short
    Private n As Short
    Private nd As Short
    Private sdg As Short
    Private npvi As Short
    Private ngoc As Short
    Private ncanh As Short
    Private ngc As Short
    Private xau As String
    Private xau1 As String
    Private xau2 As String
    Private xau3 As String
    Private xau4 As String
    Private Tenluoi As String
    Private Tendiem As String
    Private mo As Double
    Private Po As Double
    Private min As Double
    Private max1 As Double
    Private max As Double
    Private max2 As Double
    Private min1 As Double
    Private imax As Short
    Private imin As Short
    Private de As Short
    Private de1 As Short
    Private mi As Short
    Private mi1 As Short
    Private se As Double
    Private se1 As Double
    Private deg As Double
    Private rad As Double
    Private Hm As Double
    Private Ho As Double
    Private Ym As Double
    Private ds1() As Double
    Private ds2() As Double
    Private H() As Double
    Private fx As Double
    Private fy As Double
    Private fs As Double
    Private Fa As Double
    Private TongS As Double
    Private ndohinh As Short
    Private ntuyen As Short
    Private Tuyen(2000) As Short
    Private diem() As Point
    Private goc() As Angle
    Private canh() As Distance
    Private dohinh() As Shape
    Private pvi() As Azimuth
    Private a() As Double
    Private R() As Double
    Private ir() As Integer
    Private ia() As Short
    Private X() As Double
    Private V() As Double
    Private P() As Double
    Private Major() As Double
    Private Minor() As Double
    Private MajorAngle() As Double
    Private Const Rm As Double = 6370000.0
End Class
