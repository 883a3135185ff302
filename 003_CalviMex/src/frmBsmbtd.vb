' Declares a Windows Forms dialog and the class-level state its code shares. The designer region
' lists the form's controls: text boxes, a combo box, a progress bar, open and save file dialogs,
' menu items, radio buttons, a list box and several CalviMex.Grid tables, each with text columns.
' Below it, a large set of fields holds scalar coordinates and angles, Short indices and counters,
' strings, and dynamic arrays of Point, Angle, Distance, Shape and Azimuth records plus numeric
' vectors and matrices. Because all of these live at class level, any method can read what another
' left behind. With Option Strict Off, implicit narrowing conversions and late binding compile
' without error.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmBsmbtd
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' The base Form constructor runs first, and InitializeComponent then creates and lays out
	''' every control, so no control field is usable before this call finishes.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, not during finalization, so the
        ' component container is released only in that case.
        If Disposing Then
            ' The container stays Nothing when the designer placed no component that needs it, so
            ' the check avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever the flag is, so the form's own handle and child controls are
        ' always released.
        MyBase.Dispose(Disposing)
    End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txttenluoi As System.Windows.Forms.TextBox
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' The two file dialogs are declared without WithEvents, so no Handles clause can bind to their
    ''' events; any handlers would have to be attached with AddHandler.
    ''' </summary>
    Public dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
	Public dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents txtma As System.Windows.Forms.TextBox
	Public WithEvents CboSSCanh As System.Windows.Forms.ComboBox
	Public WithEvents txtmsb As System.Windows.Forms.TextBox
	Public WithEvents txtmsa As System.Windows.Forms.TextBox
	Public WithEvents txtmb As System.Windows.Forms.TextBox
	Public WithEvents Label19 As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents fraNhapsaisodo As System.Windows.Forms.GroupBox
	Public WithEvents Command2 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents mnutaoluoimoi As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnunhaptutep As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnughisolieuratep As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnu0 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuthoat As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuthaotactep As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuXuattoado As ToolStripMenuItem
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents Label2 As System.Windows.Forms.Label
	''' <summary>
	''' The grid tables use the CalviMex.Grid control type rather than a plain DataGridView.
	''' </summary>
	Friend WithEvents BangNhapdiemgoc As CalviMex.Grid
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents BangNhappvigoc As CalviMex.Grid
	Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents BangNhapgocdo As CalviMex.Grid
	Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents BangNhapdocao As CalviMex.Grid
	Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents OptTungdiem As System.Windows.Forms.RadioButton
	Friend WithEvents OptTrungbinh As System.Windows.Forms.RadioButton
	Friend WithEvents GroupGauss As System.Windows.Forms.GroupBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents BangNhapcanhdo As CalviMex.Grid
	Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents lstTendiem As System.Windows.Forms.ListBox
	Friend WithEvents Bang3 As CalviMex.Grid
	Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region 

    'Biến toạ độ, góc, phương vị, cạnh
    Dim xi, yi, xa, ya, xb, yb, Xc, Yc, Xd, Yd, x0, s, stb, y0, DY, DX, al, dxp, dxt, dyt, dyp As Double
    ''' <summary>
    ''' In VB.NET, every name in a comma list before As takes that type, so all ten of these are
    ''' Double.
    ''' </summary>
    Dim goctrai, alfaP, alfaT, gocphai, st, sp, msa, ma, mb, msb As Double
    'Biến chỉ số
    Dim i, j, k, ii, jj, kk, dem, d, ig, it, ip, jg, jt, jp, jd, id, ic, jc As Short
    Dim d1, c1, d2, c2, d3, c3 As Short
    Dim sdm, nxd, m, n, nd, sdg As Short
    Dim npvi, ngoc, ncanh, ngc As Short
    'Biến xâu
    Dim Tenluoi, Tendiem, Xau, xau1, xau2, xau3, xau4 As String
    'Biến số thực
    Dim mo, Po, min, max1, max, max2, min1 As Double
    Dim iMax, imin, de, de1, mi, mi1 As Short 'iMax,imin laf vi tri dinh tuyen dai nhat, ngan nhat
    Dim se, se1 As Double 'Phuong sai va trung binh muy 2
    Dim deg, rad, Hm, Ho, Ym As Double
    ''' <summary>
    ''' These arrays have no bounds and stay Nothing until a ReDim sizes them, so indexing them
    ''' earlier throws.
    ''' </summary>
    Dim ds1(), ds2(), H() As Double 'ds1 phuong sai sau bp nguoi, ds2 phuong sai sau khi bo diem khop
    Dim fx, fy, fs, Fa, TongS As Double

    'Biến lưu số điểm, tuyến, tạo ma truyen
    Dim ndohinh, ntuyen As Short
    ''' <summary>
    ''' A VB upper bound of 2000 gives this array 2001 elements, indices 0 through 2000, fixed at
    ''' construction.
    ''' </summary>
    Dim Tuyen(2000) As Short

    'Khai báo mảng theo kiểu
    Dim diem() As Point
    ''' <summary>
    ''' Like the other typed arrays, this holds nothing until it is ReDim'd, and its size must match
    ''' the count kept in the matching Short counter.
    ''' </summary>
    Dim goc() As Angle
    Dim canh() As Distance
    Dim dohinh() As Shape
    Dim pvi() As Azimuth
    'Biến thay đổi khi hiệu chỉnh
    Dim a(), R() As Double
    Dim ir() As Integer
    Dim X(), V(), P() As Double
    ''' <summary>
    ''' These are two-dimensional arrays whose two bounds must be set together by ReDim before use.
    ''' </summary>
    Dim T(,), C(,) As Double
    Dim Major(), Minor(), MajorAngle() As Double

    ''' <summary>
    ''' As a Const, this value is fixed at compile time, shared by every instance, and cannot be
    ''' assigned at run time.
    ''' </summary>
    Const Rm As Double = 6370000

End Class
